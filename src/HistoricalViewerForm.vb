Imports System.ComponentModel
Imports System.Configuration
Imports System.Drawing.Printing
Imports System.IO
Imports ChartDirector
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Pdf
Imports Profile.Classes
Partial Public Class HistoricalViewerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the last report that calculated without error; it stays Nothing until the first such
    ''' run. The CSV export reads only this field, so a later run that stops at a validation check
    ''' leaves the earlier report here and export still writes that one.
    ''' </summary>
    Private _currentAnalyticsReport As OvenAnalyticsReport
    Private components As System.ComponentModel.IContainer

    ' TabControl and related controls

    ' Chart tab controls

    ' Analytics tab controls

    ''' <summary>
    ''' Each analytics run opens a new DatabaseManager on this path, so nothing from the database is
    ''' cached between runs.
    ''' </summary>
    Private _databasePath As String
    Private _connectionString As String
    Private currentData As Dictionary(Of String, List(Of HistoricalDataPoint))
    Private viewPortStartDate As DateTime
    Private viewPortEndDate As DateTime
    Private fullStartDate As DateTime
    Private fullEndDate As DateTime
    Private sessionFilters As List(Of Integer)
    Private _setupInfo As SetupInfo
    ''' <summary>
    ''' Used twice in the analytics path. It is passed to BuildZoneParameterMaps to find zone
    ''' parameters, and GetZoneDisplayName uses it to look up friendly names and the loop
    ''' configuration.
    ''' </summary>
    Private _seriesNameMapper As SeriesNameMapper
    Private _dataLogSettings As DataLogSettings
    Private _liveChartManager As RealTimeChartManager
    Private _exportBatchInfo As DataTable
    Private WinViewPortControl1 As ChartDirector.WinViewPortControl

    ' ═══════════════════════════════════════════════════════════════
    ' FORMAT-SPECIFIC HELPERS — enforces standard compact formats
    ' ═══════════════════════════════════════════════════════════════
    Private Shared Function FmtHMS(ts As TimeSpan) As String
        ' The hours are the total hours, padded to at least two digits, so any days are folded
        ' into them. A duration of 2 h 16 min 26 s formats as 02:16:26.
        Return $"{CLng(Math.Truncate(ts.TotalHours)):00}:{ts.Minutes:00}:{ts.Seconds:00}" ' always 2-digit: 02:16:26
    End Function

    Private Shared Function FmtMS(ts As TimeSpan) As String
        ' The minutes are the total minutes, padded to at least two digits, so any hours are folded
        ' into them. A duration of 1 h 34 min 33 s formats as 94:33.
        Return $"{CLng(Math.Truncate(ts.TotalMinutes)):00}:{ts.Seconds:00}" ' always 2-digit: 34:33
    End Function

    ' ═══════════════════════════════════════════════════════════════
    ' ANALYTICS WORKFLOW — Toolbar and tab navigation
    ' ═══════════════════════════════════════════════════════════════

    ''' <summary>
    ''' Toolbar "Analytics Report" button - switches to Analytics tab and focuses on selected session
    ''' </summary>
    Private Sub btnAnalyticsReport_Click(sender As Object, e As EventArgs) Handles btnAnalyticsReport.Click
        ' Switch to Analytics tab
        tabMain.SelectedTab = tabAnalytics

        ' If a session is selected, immediately run analytics
        RunAnalyticsForSelectedSession()
    End Sub

    ''' <summary>
    ''' "Run Analytics" button in Analytics tab toolbar
    ''' </summary>
    Private Sub btnRunAnalytics_Click(sender As Object, e As EventArgs) Handles btnRunAnalytics.Click
        ' Runs the same path as the toolbar button but leaves the selected tab unchanged.
        RunAnalyticsForSelectedSession()
    End Sub

    ''' <summary>
    ''' Export analytics report to CSV
    ''' </summary>
    Private Sub btnExportAnalyticsCSV_Click(sender As Object, e As EventArgs) Handles btnExportAnalyticsCSV.Click
        ' Only a completed RunAnalyticsForSelectedSession sets this field, so before any
        ' successful run the export stops here.
        If _currentAnalyticsReport Is Nothing Then
            MessageBox.Show("No analytics report to export. Run analytics first.", "No Report",
                          MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Try
            Using sfd As New SaveFileDialog()
                sfd.Filter = "CSV Files (*.csv)|*.csv"
                ' The session name goes into the default file name unchanged. The yyyyMMdd_HHmmss
                ' timestamp gives each export a different default name, down to the second.
                sfd.FileName = $"OvenAnalytics_{_currentAnalyticsReport.SessionName}_{DateTime.Now:yyyyMMdd_HHmmss}.csv"

                If sfd.ShowDialog() = DialogResult.OK Then
                    ExportAnalyticsToCSV(sfd.FileName, _currentAnalyticsReport)
                    MessageBox.Show("Analytics report exported successfully!", "Export Complete",
                                  MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        Catch ex As Exception
            ' Errors from the dialog and from writing the file both end up here, so a failed write
            ' shows a message and does not throw out of the click handler.
            MessageBox.Show($"Export error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' ═══════════════════════════════════════════════════════════════
    ' ANALYTICS WORKFLOW — Session run and results
    ' ═══════════════════════════════════════════════════════════════

    ''' <summary>
    ''' Run analytics for the currently selected session and populate the Analytics tab
    ''' </summary>
    Private Sub RunAnalyticsForSelectedSession()
        ' The Finally block restores the cursor and re-enables both buttons on every exit. That
        ' includes the early Returns, some of which happen before any of them was changed.
        Try
            ' TryCast gives Nothing when nothing is selected or the item is not a SessionListItem.
            ' Sessions with an id of zero or below are refused along with that case.
            Dim selectedSession = TryCast(lstSessions.SelectedItem, SessionListItem)
            If selectedSession Is Nothing OrElse selectedSession.SessionId <= 0 Then
                MessageBox.Show("Please select a specific session for the analytics report.",
                              "No Session Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            If Not selectedSession.HasData Then
                MessageBox.Show("The selected session has no data for analysis.",
                              "Empty Session", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' The database manager is created before the busy state is set. Every query below runs
            ' synchronously on the UI thread.
            Dim dbManager As New DatabaseManager(_databasePath)

            Me.Cursor = Cursors.WaitCursor
            ' The buttons are disabled before DoEvents runs, so a click queued during this run
            ' cannot start a second calculation in the middle of this one.
            btnRunAnalytics.Enabled = False
            btnAnalyticsReport.Enabled = False
            lblAnalyticsSessionInfo.Text = "Calculating analytics..."
            ' DoEvents lets the wait cursor and the "Calculating" text paint before the blocking
            ' queries start. Without it, the label would only change after the run ends.
            Application.DoEvents()

            ' Determine frequency type based on trend flag
            Dim freqType As String = If(selectedSession.IsTrendSession, "Chart", "DataLog")

            ' Build zone parameter maps
            Dim zoneMaps = dbManager.BuildZoneParameterMaps(CLng(selectedSession.SessionId), _seriesNameMapper)
            ' With no zone maps there is nothing to calculate, so the run stops here and the
            ' message states the naming the detection expects.
            If zoneMaps.Count = 0 Then
                lblAnalyticsSessionInfo.Text = "No zone parameters detected. Check parameter naming."
                MessageBox.Show("Could not detect zone parameters (PV/SP/Heat/Cool) from the session configuration." & vbCrLf &
                              "Parameters need names containing 'Zone N' and 'PV', 'SP', 'Heat PWR', 'Cool PWR'.",
                              "No Zones Detected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' Get session info for analytics
            Dim sessionInfo = dbManager.GetSessionInfoForAnalytics(selectedSession.SessionId)

            ' Pull all data for this session
            Dim dataPoints = dbManager.GetSessionDataForAnalytics(selectedSession.SessionId, freqType)
            ' A session can pass the HasData check and still have no rows of the chosen type.
            ' Trend sessions read Chart rows and other sessions read DataLog rows, and this check
            ' catches the empty case.
            If dataPoints.Count = 0 Then
                lblAnalyticsSessionInfo.Text = "No data points found for this session."
                MessageBox.Show("No data found for the selected session and frequency type.",
                              "No Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' Ensure the config uses this form's temperature unit
            _analyticsConfig.TemperatureUnit = "°F"
            ' The calculator is built after the unit is forced, so the report's TemperatureUnit,
            ' which the cards print, reflects °F.
            Dim calculator As New OvenAnalyticsCalculator(_analyticsConfig)

            ' Run calculations
            Dim report = calculator.Calculate(dataPoints, zoneMaps, sessionInfo)
            ' The report is stored before the tab is filled. If filling throws, the field already
            ' holds the new report, but the export button is not enabled by this run.
            _currentAnalyticsReport = report

            ' Populate the analytics tab
            PopulateAnalyticsTab(report)

            ' Enable export button
            btnExportAnalyticsCSV.Enabled = True

        Catch ex As Exception
            ' The error text goes both to a dialog and to the session info label, so the label
            ' does not stay on "Calculating analytics...".
            MessageBox.Show($"Analytics error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lblAnalyticsSessionInfo.Text = $"Error: {ex.Message}"
        Finally
            Me.Cursor = Cursors.Default
            btnRunAnalytics.Enabled = True
            btnAnalyticsReport.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Populate all areas of the Analytics tab from the report
    ''' </summary>
    Private Sub PopulateAnalyticsTab(report As OvenAnalyticsReport)
        ' Build session info line
        Dim sessionDesc As String
        ' For trend sessions the label falls back to SessionName when TrendName is null or empty.
        If report.IsTrendSession Then
            Dim trendLabel = If(String.IsNullOrEmpty(report.TrendName), report.SessionName, report.TrendName)
            sessionDesc = $"Trend: {trendLabel}"
        Else
            sessionDesc = $"Session: {report.SessionName}"
        End If
        ' The start shows date and time but the end shows only HH:mm. N0 groups digits, so 12345
        ' points print as 12,345 (using the current culture's separator).
        lblAnalyticsSessionInfo.Text = $"{sessionDesc}  |  {report.StartTime:MM/dd/yyyy HH:mm} - {report.EndTime:HH:mm}  |  Duration: {FmtHMS(report.Duration)}  |  {report.DataPointCount:N0} data points  |  {report.ZoneReports.Count} zones  |  Calc: {report.CalculationTimeMs}ms"

        ' Each section is rebuilt from the same report object, one after another.
        PopulateMetricCards(report)
        PopulateZoneGrid(report)
        PopulateStepGrid(report)
        PopulateFooter(report)
    End Sub

    ''' <summary>
    ''' Build the metric summary cards at the top of the Analytics tab
    ''' </summary>
    Private Sub PopulateMetricCards(report As OvenAnalyticsReport)
        ' The panel is cleared first so that repeated runs replace the cards instead of adding to
        ' them.
        Dim oldCards(pnlMetricCards.Controls.Count - 1) As Control
        pnlMetricCards.Controls.CopyTo(oldCards, 0)
        pnlMetricCards.Controls.Clear()
        For Each oldCard In oldCards
            Dim oldFonts As New List(Of Font)
            For Each child As Control In oldCard.Controls
                oldFonts.Add(child.Font)
            Next
            oldCard.Dispose()
            For Each oldFont In oldFonts
                oldFont.Dispose()
            Next
        Next
        Dim s = report.OverallSummary
        Dim unit = report.TemperatureUnit

        ' Each tuple holds title, value and subtitle in the order CreateMetricCard takes them.
        Dim cards As New List(Of Tuple(Of String, String, String))

        ' Duration
        cards.Add(Tuple.Create("Duration", FmtHMS(report.Duration), $"{report.ZoneReports.Count} zones"))

        ' Step counts (only for DataLog sessions with step data)
        If report.HasProfileStepData Then
            ' A total larger than ramp plus soak adds a "+ end" suffix. For example, a total of 7
            ' with 3 ramp and 3 soak reads "3 ramp, 3 soak + end".
            cards.Add(Tuple.Create("Program Steps", $"{s.TotalStepCount}", $"{s.RampStepCount} ramp, {s.SoakStepCount} soak{If(s.TotalStepCount > s.RampStepCount + s.SoakStepCount, " + end", "")}"))
        End If

        ' Ramp rates
        If s.AvgRampRateHeating > 0 Then
            ' The card appears only for a positive average. A value of 4.5 shows as "4.50 °F/min".
            cards.Add(Tuple.Create("Ramp Rate (Heat)", $"{s.AvgRampRateHeating:F2} {unit}/min", "Avg across zones"))
        End If

        ' Only a positive cooling average is shown, so a zero or negative value leaves the card
        ' out.
        If s.AvgRampRateCooling > 0 Then
            cards.Add(Tuple.Create("Ramp Rate (Cool)", $"{s.AvgRampRateCooling:F2} {unit}/min", "Avg across zones"))
        End If

        ' Overshoot/Undershoot
        If s.MaxOvershootAnyZone > 0.1 Then
            ' Values of 0.1 or below hide the card. The plus sign is added as text, so 1.26 shows
            ' as "+1.3".
            cards.Add(Tuple.Create("Max Overshoot", $"+{s.MaxOvershootAnyZone:F1} {unit}", "Worst zone"))
        End If

        If s.MaxUndershootAnyZone > 0.1 Then
            ' The undershoot must be positive to pass the check, and the minus sign is text only,
            ' so 2.34 shows as "-2.3 °F".
            cards.Add(Tuple.Create("Max Undershoot", $"-{s.MaxUndershootAnyZone:F1} {unit}", "Worst zone"))
        End If

        ' Uniformity
        If s.WorstUniformity > 0 Then
            ' A zero or negative uniformity value leaves the card out.
            cards.Add(Tuple.Create("Uniformity", $"Δ {s.WorstUniformity:F1} {unit}", "Max zone delta"))
        End If

        For Each card In cards
            ' Cards are added in list order, so the flow panel shows Duration first and then the
            ' optional cards in the order they were tested.
            pnlMetricCards.Controls.Add(CreateMetricCard(card.Item1, card.Item2, card.Item3))
        Next
    End Sub

    ''' <summary>
    ''' Create a styled metric card panel
    ''' </summary>
    Private Function CreateMetricCard(title As String, value As String, subtitle As String) As Panel
        Dim pnl As New Panel()
        ' The card has a fixed 170×90 size, and its three labels sit at y = 4, 24 and 62 inside
        ' it.
        pnl.Size = New Size(170, 90)
        pnl.Margin = New Padding(4)
        ' The colours are chosen once, when the card is made. A theme change shows only after the
        ' cards are rebuilt on the next analytics run.
        pnl.BackColor = If(ThemeManager.IsDarkMode, Color.FromArgb(52, 73, 94), Color.White)
        pnl.BorderStyle = BorderStyle.FixedSingle
        pnl.Padding = New Padding(6)

        Dim lblTitle As New Label()
        lblTitle.Text = title
        lblTitle.Font = New Font("Segoe UI", 7.5F, FontStyle.Regular)
        lblTitle.ForeColor = If(ThemeManager.IsDarkMode, Color.FromArgb(164, 200, 225), Color.FromArgb(100, 100, 100))
        lblTitle.Location = New Point(6, 4)
        lblTitle.AutoSize = True

        Dim lblValue As New Label()
        lblValue.Text = value
        lblValue.Font = New Font("Segoe UI Semibold", 12.0F, FontStyle.Bold)
        lblValue.ForeColor = If(ThemeManager.IsDarkMode, Color.FromArgb(240, 240, 240), Color.FromArgb(30, 30, 30))
        lblValue.Location = New Point(6, 24)
        lblValue.AutoSize = True

        Dim lblSub As New Label()
        lblSub.Text = subtitle
        lblSub.Font = New Font("Segoe UI", 7.0F, FontStyle.Italic)
        lblSub.ForeColor = If(ThemeManager.IsDarkMode, Color.FromArgb(130, 160, 190), Color.FromArgb(140, 140, 140))
        lblSub.Location = New Point(6, 62)
        lblSub.AutoSize = True

        pnl.Controls.Add(lblTitle)
        pnl.Controls.Add(lblValue)
        pnl.Controls.Add(lblSub)

        Return pnl
    End Function

    ''' <summary>
    ''' Get a user-friendly display name for a zone that includes the control loop association.
    ''' Single loop: "Oven Heat Lamps (Control Loop 1)"
    ''' Cascade: "Process Control Loop 2 (Control Loop 2)"
    ''' </summary>
    Private Function GetZoneDisplayName(zoneName As String) As String
        ' The raw zone name is the fallback for both the base name and the result.
        Dim baseName = zoneName
        Dim loopLabel As String = ""

        ' Without a mapper, the raw name is returned with no loop suffix.
        If _seriesNameMapper IsNot Nothing Then
            Dim mapped = _seriesNameMapper.GetDisplayName(zoneName)
            ' The mapped name is used only when it is non-empty and differs from the raw name.
            If Not String.IsNullOrEmpty(mapped) AndAlso mapped <> zoneName Then
                baseName = mapped
            End If

            ' Determine the control loop association
            Dim loopCfg = _seriesNameMapper.LoopConfig
            ' Without a loop configuration, the name is returned with no loop suffix.
            If loopCfg IsNot Nothing Then
                ' Cascade flags move later zones onto earlier loops. With only Loop 1 in cascade,
                ' Zones 1–4 map to Loop 1, Loop 1 Inner, Loop 2 and Loop 4. With both loops in
                ' cascade, Zone 4 maps to Loop 2 Inner.
                Select Case zoneName
                    Case "Zone 1"
                        loopLabel = "Control Loop 1"
                    Case "Zone 2"
                        If loopCfg.Loop1IsCascade Then
                            loopLabel = "Control Loop 1 Inner"
                        Else
                            loopLabel = "Control Loop 2"
                        End If
                    Case "Zone 3"
                        If loopCfg.Loop1IsCascade Then
                            loopLabel = "Control Loop 2"
                        ElseIf loopCfg.Loop2IsCascade Then
                            loopLabel = "Control Loop 2 Inner"
                        Else
                            loopLabel = "Control Loop 3"
                        End If
                    Case "Zone 4"
                        If loopCfg.Loop1IsCascade AndAlso loopCfg.Loop2IsCascade Then
                            loopLabel = "Control Loop 2 Inner"
                        Else
                            loopLabel = "Control Loop 4"
                        End If
                    Case Else
                        ' Any other zone uses its own name as the suffix. "Zone 5" mapped to
                        ' "Exhaust" gives "Exhaust (Zone 5)", and unmapped it gives "Zone 5 (Zone
                        ' 5)".
                        loopLabel = zoneName
                End Select
            End If
        End If

        ' The suffix is added only when a loop label was set, which happens only when both the
        ' mapper and the loop configuration are present.
        If Not String.IsNullOrEmpty(loopLabel) Then
            Return $"{baseName} ({loopLabel})"
        End If
        Return baseName
    End Function

End Class
