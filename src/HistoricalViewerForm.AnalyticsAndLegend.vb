Imports System.IO
Imports System.Drawing
Imports System.Globalization
Imports System.Collections.Generic

Partial Public Class HistoricalViewerForm
  Inherits System.Windows.Forms.Form

  Private WithEvents WinChartViewer1 As ChartDirector.WinChartViewer

  ''' <summary>
  ''' Populates the DataGridView with per-zone analytics from the given report.
  ''' Columns use the chart's temperature unit (Celsius or Fahrenheit).
  ''' </summary>
  Private Sub PopulateZoneGrid(report As OvenAnalyticsReport)
    ' Both columns and rows are rebuilt on every call, because the header text includes the
    ' report's temperature unit and that unit can change between reports.
    dgvZoneMetrics.Columns.Clear()
    dgvZoneMetrics.Rows.Clear()

    Dim unit As String = report.TemperatureUnit

    ' ── Define columns ──
    Dim headers As String() = {
		"Zone",
		$"PV Min ({unit})",
		$"PV Max ({unit})",
		$"PV Avg ({unit})",
		"PV StdDev",
		$"SP Avg ({unit})",
		$"Err Avg ({unit})",
		"Err StdDev",
		$"Overshoot ({unit})",
		$"Undershoot ({unit})",
		$"Ramp Heat ({unit}/min)",
		$"Ramp Cool ({unit}/min)",
		"Heat PWR Avg %",
		"Cool PWR Avg %"
	}

    For Each hdr As String In headers
      Dim col As New DataGridViewTextBoxColumn()
      col.HeaderText = hdr
      ' Column names are built by stripping spaces, parentheses and slashes and turning "%" into
      ' "Pct". For example, "Ramp Heat (C/min)" becomes "RampHeatCmin" and "Heat PWR Avg %"
      ' becomes "HeatPWRAvgPct". Cells below are filled by index, not by name, so the order of
      ' the headers array must match those indexes.
      col.Name = hdr.Replace(" ", "").Replace("(", "").Replace(")", "").Replace("/", "").Replace("%", "Pct")
      col.SortMode = DataGridViewColumnSortMode.NotSortable
      dgvZoneMetrics.Columns.Add(col)
    Next

    ' ── Add one row per zone ──
    For Each zone As ZoneAnalyticsReport In report.ZoneReports
      Dim row As New DataGridViewRow()
      ' CreateCells gives the row one cell per grid column, which is what makes cell indexes 0
      ' to 13 valid below.
      row.CreateCells(dgvZoneMetrics)

      row.Cells(0).Value = GetZoneDisplayName(zone.ZoneName)
      ' A MinPV of Double.MaxValue, or a MaxPV of Double.MinValue on the next line, is treated
      ' as having no reading and shown as "---" rather than as a huge number.
      row.Cells(1).Value = If(zone.MinPV < Double.MaxValue, zone.MinPV.ToString("F1"), "---")
      row.Cells(2).Value = If(zone.MaxPV > Double.MinValue, zone.MaxPV.ToString("F1"), "---")
      row.Cells(3).Value = zone.AvgPV.ToString("F1")
      row.Cells(4).Value = zone.StdDevPV.ToString("F3")

      ' SP-dependent columns (5–9) — show "---" when no set point data
      If zone.HasSPData Then
        row.Cells(5).Value = zone.AvgSP.ToString("F1")
        row.Cells(6).Value = zone.AvgError.ToString("F2")
        row.Cells(7).Value = zone.StdDevError.ToString("F3")
        ' Overshoot and undershoot are shown with an explicit sign and one decimal place. For
        ' example, 2.34 is shown as "+2.3", while 0.005 falls under the 0.01 threshold and is
        ' shown as "---".
        row.Cells(8).Value = If(zone.MaxOvershoot > 0.01, $"+{zone.MaxOvershoot.ToString("F1")}", "---")
        row.Cells(9).Value = If(zone.MaxUndershoot > 0.01, $"-{zone.MaxUndershoot.ToString("F1")}", "---")

        ' Colour-code error cell based on magnitude
        Dim absErr As Double = Math.Abs(zone.AvgError)
        ' Colour bands use the absolute average error in the report's unit. An error of -0.8 is
        ' green, -3.2 is dark orange (above 1 and up to 5), and 6.0 is red. Only the foreground
        ' of the Err Avg cell changes.
        If absErr <= 1.0 Then
          row.Cells(6).Style.ForeColor = Color.Green
        ElseIf absErr <= 5.0 Then
          row.Cells(6).Style.ForeColor = Color.DarkOrange
        Else
          row.Cells(6).Style.ForeColor = Color.Red
        End If
      Else
        ' Without set-point data, every set-point-derived column from SP Avg to Undershoot is
        ' marked "---", and no error colour is applied.
        For col As Integer = 5 To 9
          row.Cells(col).Value = "---"
        Next
      End If

      ' The ramp rates here, and the power averages below, use the same 0.01 cut-off. A true
      ' zero and a missing value both show as "---".
      row.Cells(10).Value = If(zone.RampRateHeating > 0.01, zone.RampRateHeating.ToString("F2"), "---")
      row.Cells(11).Value = If(zone.RampRateCooling > 0.01, zone.RampRateCooling.ToString("F2"), "---")

      row.Cells(12).Value = If(zone.AvgHeatPower > 0.01, zone.AvgHeatPower.ToString("F1"), "---")
      row.Cells(13).Value = If(zone.AvgCoolPower > 0.01, zone.AvgCoolPower.ToString("F1"), "---")

      dgvZoneMetrics.Rows.Add(row)
    Next

    ' Size the zone-name column to fit its content
    If dgvZoneMetrics.Columns.Count > 0 Then
      ' Only the zone-name column is auto-sized. The other columns keep the grid's default width
      ' behaviour.
      dgvZoneMetrics.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
    End If
  End Sub

  ''' <summary>
  ''' Populates the per-step per-zone DataGridView from StepReports.
  ''' Step number, type and duration appear on the first zone row of each step,
  ''' and rows are colour-coded by step type (soak, ramp, other) via ThemeManager.
  ''' </summary>
  Private Sub PopulateStepGrid(report As OvenAnalyticsReport)
    dgvStepMetrics.Columns.Clear()
    dgvStepMetrics.Rows.Clear()

    ' With no step data, the method returns after clearing the grid, so the grid is left with no
    ' columns and the header label explains why.
    If Not report.HasProfileStepData OrElse report.StepReports.Count = 0 Then
      lblStepMetricsHeader.Text = "Per-Step Breakdown  (no program step data detected)"
      Return
    End If

    lblStepMetricsHeader.Text = "Per-Step Breakdown  (" & report.StepReports.Count & " steps detected)"

    Dim unit As String = report.TemperatureUnit

    ' ── Define columns ──
    Dim headers As String() = {
		"Step",
		"Type",
		"Duration",
		"Zone",
		$"PV Avg ({unit})",
		"PV StdDev",
		$"PV Range ({unit})",
		$"SP Avg ({unit})",
		$"Err Avg ({unit})",
		$"Max Dev ({unit})",
		$"Rate ({unit}/min)",
		"Start → End",
		"Heat %",
		"Cool %"
	}

    For Each hdr As String In headers
      Dim col As New DataGridViewTextBoxColumn()
      col.HeaderText = hdr
      ' Compared with the zone grid, this adds one more replacement for the arrow. Spaces are
      ' removed first, so "Start → End" becomes "StarttoEnd".
      col.Name = hdr.Replace(" ", "").Replace("(", "").Replace(")", "").Replace("/", "").Replace("%", "Pct").Replace("→", "to")
      col.SortMode = DataGridViewColumnSortMode.NotSortable
      dgvStepMetrics.Columns.Add(col)
    Next

    ' ── Resolve theme-aware row background colours for step types ──
    Dim soakBackColor As Color = If(ThemeManager.IsDarkMode, Color.FromArgb(30, 50, 75), Color.FromArgb(228, 240, 255))
    Dim rampBackColor As Color = If(ThemeManager.IsDarkMode, Color.FromArgb(75, 55, 30), Color.FromArgb(255, 243, 228))
    Dim waitBackColor As Color = If(ThemeManager.IsDarkMode, Color.FromArgb(50, 60, 70), Color.FromArgb(242, 242, 242))

    ' ── Add rows grouped by step, coloured by step type ──
    For Each stepRpt As ProfileStepReport In report.StepReports

      Dim stepBgColor As Color
      ' Only Soak and RampTime have their own colours. Every other step type shares the third,
      ' neutral background.
      Select Case stepRpt.StepType
        Case ProfileStepType.Soak : stepBgColor = soakBackColor
        Case ProfileStepType.RampTime : stepBgColor = rampBackColor
        Case Else : stepBgColor = waitBackColor
      End Select

      ' A step with no zone reports still gets one row with its number, type and duration, using
      ' a greyed foreground. This keeps every counted step visible in the grid.
      If stepRpt.ZoneReports.Count = 0 Then
        Dim row As New DataGridViewRow()
        row.CreateCells(dgvStepMetrics)
        row.Cells(0).Value = stepRpt.StepNumber.ToString()
        row.Cells(1).Value = stepRpt.StepTypeName
        row.Cells(2).Value = FmtMS(stepRpt.Duration)
        For col As Integer = 3 To 13
          row.Cells(col).Value = ""
        Next
        row.DefaultCellStyle.BackColor = stepBgColor
        row.DefaultCellStyle.ForeColor = If(ThemeManager.IsDarkMode, Color.FromArgb(130, 160, 190), Color.Gray)
        dgvStepMetrics.Rows.Add(row)
        Continue For
      End If

      ' For each step, only the first zone row carries the step number, type and duration. For
      ' example, step 3 with zones A, B and C produces three rows, with "3" shown on the first
      ' row only. This makes each step read as a group.
      Dim isFirstRow As Boolean = True

      For Each zr As StepZoneReport In stepRpt.ZoneReports
        Dim row As New DataGridViewRow()
        row.CreateCells(dgvStepMetrics)

        If isFirstRow Then
          row.Cells(0).Value = stepRpt.StepNumber.ToString()
          row.Cells(1).Value = stepRpt.StepTypeName
          row.Cells(2).Value = FmtMS(stepRpt.Duration)
          isFirstRow = False
        Else
          row.Cells(0).Value = ""
          row.Cells(1).Value = ""
          row.Cells(2).Value = ""
        End If

        row.Cells(3).Value = GetZoneDisplayName(zr.ZoneName)
        row.Cells(4).Value = zr.PVAvg.ToString("F2")
        row.Cells(5).Value = zr.PVStdDev.ToString("F3")
        row.Cells(6).Value = zr.PVRange.ToString("F2")

        If zr.HasSPData Then
          row.Cells(7).Value = zr.SPAvg.ToString("F2")
          row.Cells(8).Value = zr.ErrorAvg.ToString("F2")
          row.Cells(9).Value = zr.MaxDeviation.ToString("F2")
        Else
          row.Cells(7).Value = "---"
          row.Cells(8).Value = "---"
          row.Cells(9).Value = "---"
        End If

        ' Rate / Start→End only for ramp steps; soak steps have no rate
        If stepRpt.StepType = ProfileStepType.RampTime Then
          row.Cells(10).Value = zr.RampRate.ToString("F2")
          row.Cells(11).Value = $"{zr.StartValue.ToString("F1")} → {zr.EndValue.ToString("F1")}"
        Else
          row.Cells(10).Value = "---"
          row.Cells(11).Value = "---"
        End If

        ' Power columns — show "---" when no power data available
        row.Cells(12).Value = If(zr.AvgHeatPower > 0.01, zr.AvgHeatPower.ToString("F1"), "---")
        row.Cells(13).Value = If(zr.AvgCoolPower > 0.01, zr.AvgCoolPower.ToString("F1"), "---")

        ' Apply step-type background colour to every cell in the row
        row.DefaultCellStyle.BackColor = stepBgColor

        dgvStepMetrics.Rows.Add(row)
      Next
    Next

    ' Give zone-name column (index 3) and step column (index 0) reasonable widths
    If dgvStepMetrics.Columns.Count > 0 Then
      ' Index 3 is always present here because the headers array always has 14 entries.
      dgvStepMetrics.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
      dgvStepMetrics.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
    End If
  End Sub

  ''' <summary> Populates the footer label with any warnings from the report. </summary>
  Private Sub PopulateFooter(report As OvenAnalyticsReport)
    If report.Warnings.Count > 0 Then
      ' Warnings are joined into one line. For example, two warnings "A" and "B" become "Notes:
      ' A | B". An empty list clears the label.
      lblAnalyticsWarnings.Text = $"Notes: {String.Join(" | ", report.Warnings)}"
    Else
      lblAnalyticsWarnings.Text = ""
    End If
  End Sub

  ''' <summary>
  ''' Exports the full analytics report (session overview, per-zone metrics, per-step metrics,
  ''' and warnings) to a CSV file. Values use the chart's temperature unit (C or F).
  ''' </summary>
  Private Sub ExportAnalyticsToCSV(filePath As String, report As OvenAnalyticsReport)
    ' The StreamWriter replaces any existing file at the path. The Using block closes the file
    ' even if a write throws, and errors from opening or writing are passed on to the caller.
    Using writer As New StreamWriter(filePath)
      Dim unit = report.TemperatureUnit

      ' ── Header / Session Info ──
      writer.WriteLine("Oven Analytics Report")
      writer.WriteLine($"Session,{report.SessionName}")
      ' The trend name line is written only for trend sessions, so the rows after it shift down
      ' by one in that case.
      If report.IsTrendSession Then
        writer.WriteLine($"Trend Name,{report.TrendName}")
      End If
      writer.WriteLine($"Start Time,{report.StartTime.ToString("yyyy-MM-dd HH:mm:ss")}")
      writer.WriteLine($"End Time,{report.EndTime.ToString("yyyy-MM-dd HH:mm:ss")}")
      writer.WriteLine($"Duration,{FmtHMS(report.Duration)}")
      writer.WriteLine($"Data Points,{report.DataPointCount.ToString()}")
      writer.WriteLine($"Temperature Unit,{unit}")
      writer.WriteLine()

      ' ── Overall Summary ──
      writer.WriteLine("Overall Summary")
      Dim summary As OverallSummaryMetrics = report.OverallSummary
      writer.WriteLine($"Avg Ramp Rate Heating ({unit}/min),{summary.AvgRampRateHeating.ToString("F2", CultureInfo.InvariantCulture)}")
      writer.WriteLine($"Avg Ramp Rate Cooling ({unit}/min),{summary.AvgRampRateCooling.ToString("F2", CultureInfo.InvariantCulture)}")
      writer.WriteLine($"Max Overshoot ({unit}),{summary.MaxOvershootAnyZone.ToString("F1", CultureInfo.InvariantCulture)}")
      writer.WriteLine($"Max Undershoot ({unit}),{summary.MaxUndershootAnyZone.ToString("F1", CultureInfo.InvariantCulture)}")
      writer.WriteLine($"Worst Uniformity ({unit}),{summary.WorstUniformity.ToString("F1", CultureInfo.InvariantCulture)}")
      ' The step counts are joined by string concatenation. For example, 7 steps, 3 of them ramp
      ' and 4 soak, give "Program Steps,7 (3 ramp, 4 soak)".
      writer.WriteLine("Program Steps," & summary.TotalStepCount & " (" & summary.RampStepCount & " ramp, " & summary.SoakStepCount & " soak)")
      writer.WriteLine()

      ' ── Per-Zone Session Overview ──
      writer.WriteLine("Per-Zone Session Overview")
      ' Columns follow the same order as the zone grid, but the values are raw. Min and Max have
      ' no "---" substitution, precision is higher (F2 or F4), set-point fields are left blank
      ' when there is no set-point data, and overshoot, ramp and power are written even when
      ' zero.
      writer.WriteLine($"Zone,PV Min ({unit}),PV Max ({unit}),PV Avg ({unit}),PV StdDev,SP Avg ({unit}),Err Avg ({unit}),Err StdDev,Overshoot ({unit}),Undershoot ({unit}),Ramp Heat ({unit}/min),Ramp Cool ({unit}/min),Heat PWR Avg %,Cool PWR Avg %")

      ' Zone names are written unquoted here, while the step section below quotes its zone
      ' names.
      For Each zone As ZoneAnalyticsReport In report.ZoneReports
        writer.WriteLine(String.Concat(
          GetZoneDisplayName(zone.ZoneName), ",",
          zone.MinPV.ToString("F2", CultureInfo.InvariantCulture), ",",
          zone.MaxPV.ToString("F2", CultureInfo.InvariantCulture), ",",
          zone.AvgPV.ToString("F2", CultureInfo.InvariantCulture), ",",
          zone.StdDevPV.ToString("F4", CultureInfo.InvariantCulture), ",",
          If(zone.HasSPData, zone.AvgSP.ToString("F2", CultureInfo.InvariantCulture), ""), ",",
          If(zone.HasSPData, zone.AvgError.ToString("F4", CultureInfo.InvariantCulture), ""), ",",
          If(zone.HasSPData, zone.StdDevError.ToString("F4", CultureInfo.InvariantCulture), ""), ",",
          zone.MaxOvershoot.ToString("F2", CultureInfo.InvariantCulture), ",",
          zone.MaxUndershoot.ToString("F2", CultureInfo.InvariantCulture), ",",
          zone.RampRateHeating.ToString("F4", CultureInfo.InvariantCulture), ",",
          zone.RampRateCooling.ToString("F4", CultureInfo.InvariantCulture), ",",
          zone.AvgHeatPower.ToString("F2", CultureInfo.InvariantCulture), ",",
          zone.AvgCoolPower.ToString("F2", CultureInfo.InvariantCulture)
        ))
      Next

      ' ── Per-Step Per-Zone Breakdown ──
      If report.HasProfileStepData AndAlso report.StepReports.Count > 0 Then
        ' The section is written under the same condition PopulateStepGrid uses to decide
        ' whether to show any step rows.
        writer.WriteLine()
        writer.WriteLine("Per-Step Per-Zone Breakdown")
        ' Unlike the grid, Start and End are separate columns, and Duration is in whole seconds.
        ' For example, 90.6 seconds is written as "91".
        writer.WriteLine("Step,Type,Duration(s),Zone,PV Avg,PV StdDev,PV Range,SP Avg,Err Avg,Max Deviation,Rate/min,Start,End,Heat %,Cool %")

        For Each stepRpt As ProfileStepReport In report.StepReports
          ' Steps with no zone reports produce no CSV line here, although the grid shows them as
          ' placeholder rows. Rate, Start and End are written for every step type, not only
          ' ramps.
          For Each zr As StepZoneReport In stepRpt.ZoneReports
            ' The step type name and zone name are wrapped in double quotes, so commas inside
            ' them do not split fields.
            writer.WriteLine(String.Concat(
              CStr(stepRpt.StepNumber), ",""", stepRpt.StepTypeName, """,",
              stepRpt.Duration.TotalSeconds.ToString("F0"), ",""", GetZoneDisplayName(zr.ZoneName), """,",
              zr.PVAvg.ToString("F4", CultureInfo.InvariantCulture), ",",
              zr.PVStdDev.ToString("F4", CultureInfo.InvariantCulture), ",",
              zr.PVRange.ToString("F4", CultureInfo.InvariantCulture), ",",
              If(zr.HasSPData, zr.SPAvg.ToString("F4", CultureInfo.InvariantCulture), ""), ",",
              If(zr.HasSPData, zr.ErrorAvg.ToString("F4", CultureInfo.InvariantCulture), ""), ",",
              If(zr.HasSPData, zr.MaxDeviation.ToString("F4", CultureInfo.InvariantCulture), ""), ",",
              zr.RampRate.ToString("F4", CultureInfo.InvariantCulture), ",",
              zr.StartValue.ToString("F4", CultureInfo.InvariantCulture), ",",
              zr.EndValue.ToString("F4", CultureInfo.InvariantCulture), ",",
              zr.AvgHeatPower.ToString("F2", CultureInfo.InvariantCulture), ",",
              zr.AvgCoolPower.ToString("F2", CultureInfo.InvariantCulture)
            ))
          Next
        Next
      End If

      ' ── Warnings ──
      If report.Warnings.Count > 0 Then
        ' Each warning is written on its own line, unquoted, after a blank separator line.
        writer.WriteLine()
        writer.WriteLine("Warnings")
        For Each warning As String In report.Warnings
          writer.WriteLine(warning)
        Next
      End If
    End Using
  End Sub

  ''' <summary>
  ''' Returns True when the given ChartDirector colour value (0x00RRGGBB) is too dark
  ''' to be readable on the dark-theme background.
  ''' Uses perceived brightness (ITU-R BT.601 luminance) with a dark-theme threshold of 80.
  ''' </summary>
  Private Shared Function IsColorTooDarkForDarkTheme(colorInt As Integer) As Boolean
    ' The red, green and blue bytes are unpacked from the 0xRRGGBB layout and weighted by 0.299,
    ' 0.587 and 0.114. For example, 0x404040 gives 64 and is too dark, pure blue 0x0000FF gives
    ' about 29 and is too dark, and pure green 0x00FF00 gives about 150 and passes the threshold
    ' of 80.
    Dim r = (colorInt >> 16) And &HFF
    Dim g = (colorInt >> 8) And &HFF
    Dim b = colorInt And &HFF
    Dim brightness As Double = 0.299 * r + 0.587 * g + 0.114 * b
    Return brightness < 80 ' Dark-theme panel is very dark; unreadable below ~80
  End Function

  ''' <summary>Rebuilds the per-series colour legend from chkListSeries, showing only
  ''' series that have data loaded.
  ''' Each visible item is a clickable toggle that shows/hides the series on the chart
  ''' when clicked, keeping the series checkbox list in sync.</summary>
  Public Sub BuildChartLegend()
    ' With no legend panel, there is nothing to build, and the update flag is never touched.
    If pnlChartLegend Is Nothing Then Return

    ' Apply theme-aware panel background so the strip matches the current theme
    pnlChartLegend.BackColor = ThemeManager.Colors.Background

    ' Suppress legend sync while the legend tears down and rebuilds its items
    _isUpdatingLegend = True
    Try
      pnlChartLegend.SuspendLayout()

      ' Click handlers are detached before Controls.Clear, so the removed controls no longer
      ' call OnLegendItemClick.
      Dim oldControls As New List(Of Control)
      For Each ctrl As Control In pnlChartLegend.Controls
        RemoveHandler ctrl.Click, AddressOf OnLegendItemClick
        oldControls.Add(ctrl)
      Next
      pnlChartLegend.Controls.Clear()
      For Each ctrl As Control In oldControls
        Dim oldFont As Font = If(TypeOf ctrl Is Label, ctrl.Font, Nothing)
        ctrl.Dispose()
        If oldFont IsNot Nothing Then oldFont.Dispose()
      Next

      ' An empty or missing series list leaves the legend empty. The Return runs the Finally
      ' block, so the flag is still reset.
      If chkListSeries Is Nothing OrElse chkListSeries.Items.Count = 0 Then
        pnlChartLegend.ResumeLayout()
        Return
      End If

      For i As Integer = 0 To chkListSeries.Items.Count - 1
        Dim seriesName As String = chkListSeries.Items(i).ToString()
        ' Series with no entry in currentData are skipped, but the loop index is still used as
        ' the Tag. For example, if only items 0 and 2 have data, the legend holds tags 0 and 2,
        ' which match chkListSeries indexes rather than legend positions.
        If currentData Is Nothing OrElse Not currentData.ContainsKey(seriesName) Then
          Continue For
        End If

        Dim isVisible As Boolean = chkListSeries.GetItemChecked(i)

        ' Colour reflects the user-assigned series colour
        Dim seriesColor As Color = Drawing.Color.Gray
        ' A series with no user colour falls back to gray. When a series is hidden, the swatch
        ' is painted light grey instead of its colour.
        If userSeriesColors IsNot Nothing AndAlso userSeriesColors.ContainsKey(seriesName) Then
          seriesColor = ChartIntToColor(userSeriesColors(seriesName))
        End If

        ' Colour swatch
        Dim swatch As New Panel With {
          .Size = New Size(10, 10),
          .BackColor = If(isVisible, seriesColor, Drawing.Color.FromArgb(200, 200, 200)),
          .Margin = New Padding(3, 5, 0, 0),
          .Cursor = Cursors.Hand,
          .Tag = i
        }
        ' Swatch and label both carry Tag i and share one handler, so a click on either toggles
        ' the same list item.
        AddHandler swatch.Click, AddressOf OnLegendItemClick

        ' Name label
        Dim nameLabel As New Label With {
          .Text = seriesName,
          .AutoSize = True,
          .Font = New Font("Segoe UI", 7.5F, If(isVisible, FontStyle.Regular, FontStyle.Strikeout)),
          .ForeColor = If(isVisible,
                          If(ThemeManager.IsDarkMode, Color.FromArgb(220, 225, 230), Color.FromArgb(50, 50, 50)),
                          Color.FromArgb(130, 130, 130)),
          .Cursor = Cursors.Hand,
          .Margin = New Padding(1, 2, 8, 0),
          .Tag = i
        }
        AddHandler nameLabel.Click, AddressOf OnLegendItemClick

        pnlChartLegend.Controls.Add(swatch)
        pnlChartLegend.Controls.Add(nameLabel)
      Next

      ' ResumeLayout(True) forces the pending flow layout to run now, so the new items are
      ' placed at once.
      pnlChartLegend.ResumeLayout(True)
    Catch ex As Exception
      ' If UI update fails, it doesn't break the app - legend will update on next interaction
    Finally
      ' The flag is reset in Finally so that an exception or early return cannot leave legend
      ' clicks and syncing blocked.
      _isUpdatingLegend = False
    End Try
  End Sub

  ''' <summary>Handles a click on a legend item (swatch or label) to toggle the
  ''' corresponding series visibility in chkListSeries and the chart.</summary>
  Private Sub OnLegendItemClick(sender As Object, e As EventArgs)
    ' Clicks are ignored while the legend is being rebuilt or synced, so a toggle cannot act on
    ' controls that are about to be replaced.
    If _isUpdatingLegend Then Return

    Dim ctrl = TryCast(sender, Control)
    If ctrl Is Nothing OrElse ctrl.Tag Is Nothing Then Return

    ' The Tag holds the chkListSeries index set in BuildChartLegend. The range check that
    ' follows skips tags left over after the list has shrunk.
    Dim seriesIdx As Integer = CInt(ctrl.Tag)
    If seriesIdx < 0 OrElse seriesIdx >= chkListSeries.Items.Count Then Return

    ' Toggle visibility
    Dim newState As Boolean = Not chkListSeries.GetItemChecked(seriesIdx)
    ' The check list is toggled first. The legend appearance and the chart redraw that follow
    ' both read this new state.
    chkListSeries.SetItemChecked(seriesIdx, newState)

    ' Update the legend item appearance immediately (strikethrough + grey when unchecked)
    UpdateLegendItemAppearance(seriesIdx, newState)

    ' Redraw chart with new visibility
    Try
      ' Both the main chart and the viewport are redrawn, so their series visibility matches the
      ' check list. A failure here leaves the check state and legend already updated.
      DrawChart(WinChartViewer1)
      DrawViewport(WinViewPortControl1)
    Catch
      ' Silently handle chart update errors
    End Try
  End Sub

  ''' <summary>Updates a single legend item's visual appearance (swatch colour and
  ''' label font/foreground) to reflect the given check state.</summary>
  Private Sub UpdateLegendItemAppearance(seriesIndex As Integer, isVisible As Boolean)
    If pnlChartLegend Is Nothing Then Return

    ' Look up the series name from chkListSeries rather than labels
    Dim seriesName As String = ""
    ' An out-of-range index leaves the name empty, which skips the colour lookup and uses gray.
    ' The loop below then finds no matching controls.
    If seriesIndex >= 0 AndAlso seriesIndex < chkListSeries.Items.Count Then
      seriesName = chkListSeries.Items(seriesIndex).ToString()
    End If

    Dim seriesColor As Drawing.Color = Drawing.Color.Gray
    If Not String.IsNullOrEmpty(seriesName) AndAlso userSeriesColors IsNot Nothing AndAlso userSeriesColors.ContainsKey(seriesName) Then
      seriesColor = ChartIntToColor(userSeriesColors(seriesName))
    End If

    ' Controls are matched by Tag index. The Panel gets the swatch colour and the Label gets its
    ' font and colour, using the same visible and hidden styling as BuildChartLegend.
    For Each ctrl As Control In pnlChartLegend.Controls
      If ctrl.Tag Is Nothing OrElse CInt(ctrl.Tag) <> seriesIndex Then Continue For
      If TypeOf ctrl Is Panel Then
        ctrl.BackColor = If(isVisible, seriesColor, Drawing.Color.FromArgb(200, 200, 200))
      ElseIf TypeOf ctrl Is Label Then
        ctrl.Font = New Font("Segoe UI", 7.5F, If(isVisible, FontStyle.Regular, FontStyle.Strikeout))
        ctrl.ForeColor = If(isVisible,
                            If(ThemeManager.IsDarkMode, Color.FromArgb(220, 225, 230), Color.FromArgb(50, 50, 50)),
                            Color.FromArgb(130, 130, 130))
      End If
    Next
  End Sub

  ''' <summary>Syncs legend visual state from chkListSeries (called when chart redraws).</summary>
  Public Sub SyncLegendFromSeriesList()
    ' The flag stops this method from running during a rebuild or re-entering itself. Items
    ' whose Tag is out of range for the current list are skipped below.
    If pnlChartLegend Is Nothing OrElse _isUpdatingLegend Then Return

    _isUpdatingLegend = True
    Try
      ' Update each legend item to match the chkListSeries item its Tag index refers to.
      For Each ctrl As Control In pnlChartLegend.Controls
        If ctrl.Tag Is Nothing Then Continue For
        Dim idx As Integer = CInt(ctrl.Tag)
        If idx < 0 OrElse idx >= chkListSeries.Items.Count Then Continue For

        ' Colour and styling are worked out again for every control, so a swatch and its label
        ' stay consistent even when only one of them is present.
        Dim isVisible As Boolean = chkListSeries.GetItemChecked(idx)
        ' Preserve the swatch colour — only update visibility-appearance state
        Dim seriesName As String = chkListSeries.Items(idx).ToString()
        Dim seriesColor As Drawing.Color = Drawing.Color.Gray
        If userSeriesColors IsNot Nothing AndAlso userSeriesColors.ContainsKey(seriesName) Then
          seriesColor = ChartIntToColor(userSeriesColors(seriesName))
        End If

        Dim swatchPanel = TryCast(ctrl, Panel)
        If swatchPanel IsNot Nothing Then
          swatchPanel.BackColor = If(isVisible, seriesColor, Drawing.Color.FromArgb(200, 200, 200))
        ElseIf TypeOf ctrl Is Label Then
          Dim nameLabel = CType(ctrl, Label)
          ' Keep label visible with strikethrough (they're toggle targets, not checkboxes)
          nameLabel.Font = New Font("Segoe UI", 7.5F, If(isVisible, FontStyle.Regular, FontStyle.Strikeout))
          nameLabel.ForeColor = If(isVisible,
                               If(ThemeManager.IsDarkMode, Color.FromArgb(220, 225, 230), Color.FromArgb(50, 50, 50)),
                               Color.FromArgb(130, 130, 130))
        End If
      Next
    Finally
      _isUpdatingLegend = False
    End Try
  End Sub

  ''' <summary>Converts a ChartDirector color int (0xRRGGBB) to a .NET Color.</summary>
  Private Shared Function ChartIntToColor(chartColor As Integer) As Drawing.Color
    ' For example, 0x3366CC unpacks to r=51, g=102, b=204. Any bits above the low 24 are
    ' dropped, and the result is always fully opaque with alpha 255.
    Dim r As Integer = (chartColor >> 16) And &HFF
    Dim g As Integer = (chartColor >> 8) And &HFF
    Dim b As Integer = chartColor And &HFF
    Return Drawing.Color.FromArgb(255, r, g, b)
  End Function

End Class
