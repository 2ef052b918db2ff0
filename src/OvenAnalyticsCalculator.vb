Option Strict On
Option Explicit On


''' <summary>
''' Standalone analytics calculation engine for oven session data.
''' Extracted from the device's statistics calculations and RAMOBASED's calculate_paths() logic.
''' Has NO database, desktop-to-device, or UI dependencies — pure calculation.
''' 
''' Calculates:
'''   - Per-zone basic stats (min/max/avg/std dev of PV, avg SP)
'''   - Under/overshoot and error metrics
'''   - Power consumption (heat/cool %)
'''   - Zone uniformity (spread between hottest and coldest zone)
'''   - Step-based segment analysis (ramp vs soak vs hold)
''' </summary>
Public Class OvenAnalyticsCalculator

    ''' <summary>
    ''' Supplies the temperature unit copied into each report, and the minimum rate size that
    ''' CalculateRampRates counts as real heating or cooling rather than noise.
    ''' </summary>
    Private ReadOnly _config As AnalyticsConfig

    Public Sub New(Optional config As AnalyticsConfig = Nothing)
        ' A missing config falls back to a default AnalyticsConfig, so _config is never
        ' Nothing in the calculation methods.
        _config = If(config, New AnalyticsConfig())
    End Sub

#Region "Main Calculation Entry Point"

    ''' <summary>
    ''' Calculate full analytics report from extracted data and zone mappings.
    ''' This is the main entry point — replaces the old calculate_paths() in RAMOBASED.
    ''' </summary>
    Public Function Calculate(dataPoints As List(Of AnalyticsDataPoint),
                              zoneMaps As List(Of ZoneParameterMap),
                              sessionInfo As SessionInfoForAnalytics) As OvenAnalyticsReport

        ' The stopwatch covers the whole calculation, and CalculationTimeMs is written on
        ' every return path, including the two early exits below.
        Dim sw = Stopwatch.StartNew()

        Dim report As New OvenAnalyticsReport()
        report.SessionId = sessionInfo.SessionId
        report.SessionName = sessionInfo.SessionName
        report.TrendName = sessionInfo.TrendName
        report.IsTrendSession = sessionInfo.IsTrendSession
        report.StartTime = sessionInfo.StartTime
        report.EndTime = sessionInfo.EndTime
        ' Duration comes from the session's own start and end times, not from the first and
        ' last sample timestamps, so it can differ from the span the samples actually cover.
        report.Duration = sessionInfo.EndTime - sessionInfo.StartTime
        report.TemperatureUnit = _config.TemperatureUnit
        report.DataPointCount = dataPoints.Count

        ' With no samples or no zone mappings, the report keeps only its header fields, a
        ' warning and the timing. The zone, uniformity, step and summary sections stay at
        ' their defaults.
        If dataPoints.Count = 0 Then
            report.Warnings.Add("No data points found for this session.")
            sw.Stop()
            report.CalculationTimeMs = sw.ElapsedMilliseconds
            Return report
        End If

        If zoneMaps.Count = 0 Then
            report.Warnings.Add("No zone parameter mappings found.")
            sw.Stop()
            report.CalculationTimeMs = sw.ElapsedMilliseconds
            Return report
        End If

        ' Pre-group data points by parameter ID for efficient lookup
        Dim byParam = dataPoints.GroupBy(Function(dp) dp.ParameterId) _
                                .ToDictionary(Function(g) g.Key, Function(g) g.OrderBy(Function(p) p.Timestamp).ToList())

        ' Calculate per-zone metrics
        For Each zoneMap In zoneMaps
            ' Every series in byParam is sorted by timestamp, and the ramp rate loop, the
            ' first and last PV of each step, and the step segmentation all rely on that
            ' order. Each zone runs in its own Try, so a zone that throws adds a warning
            ' naming it and gets no entry in ZoneReports, while the other zones still report.
            Try
                Dim zoneReport = CalculateZoneMetrics(zoneMap, byParam)
                report.ZoneReports.Add(zoneReport)
            Catch ex As Exception
                report.Warnings.Add($"Error calculating zone '{zoneMap.ZoneName}': {ex.Message}")
            End Try
        Next

        ' Calculate uniformity
        Try
            ' Uniformity and step analysis each have their own Try, so a failure in one is
            ' recorded only as a warning and leaves the other's results and the zone reports
            ' in place.
            CalculateUniformity(report, zoneMaps, byParam)
        Catch ex As Exception
            report.Warnings.Add($"Uniformity calculation error: {ex.Message}")
        End Try

        ' Calculate step-based analysis
        Try
            ' Steps must be analysed before the summary, which counts StepReports, and the
            ' summary must also follow CalculateUniformity because it copies
            ' WorstCaseUniformity. Unlike these stages, the summary call sits outside any Try,
            ' so an exception there propagates out of Calculate.
            CalculateProfileSteps(report, zoneMaps, byParam, sessionInfo)
        Catch ex As Exception
            report.Warnings.Add($"Profile step analysis error: {ex.Message}")
        End Try

        ' Calculate overall summary aggregates
        CalculateOverallSummary(report)

        sw.Stop()
        report.CalculationTimeMs = sw.ElapsedMilliseconds
        Return report
    End Function

#End Region

#Region "Zone-Level Calculations"

    ''' <summary>
    ''' Calculate all metrics for a single zone (all data across the entire session).
    ''' Extracted from: RAMOBASED_Chart_Path_Data.calculate_paths() first section.
    ''' </summary>
    Private Function CalculateZoneMetrics(zoneMap As ZoneParameterMap,
                                           byParam As Dictionary(Of String, List(Of AnalyticsDataPoint))) As ZoneAnalyticsReport

        ' The zone report always carries its parameter IDs, even when nothing else can be
        ' computed, so every mapping that does not throw appears in ZoneReports.
        Dim zr As New ZoneAnalyticsReport()
        zr.ZoneName = zoneMap.ZoneName
        zr.ParameterIdPV = zoneMap.PVParameterId
        zr.ParameterIdSP = zoneMap.SPParameterId
        zr.ParameterIdHeat = zoneMap.HeatParameterId
        zr.ParameterIdCool = zoneMap.CoolParameterId

        ' Get PV data (the primary temperature series)
        Dim pvSeries As List(Of AnalyticsDataPoint) = Nothing
        ' Without PV samples the zone keeps only its IDs: stats, rates, error and power are
        ' all skipped, including heat and cool power that may have data of their own.
        If Not byParam.TryGetValue(zoneMap.PVParameterId, pvSeries) OrElse pvSeries.Count = 0 Then
            Return zr ' No PV data = can't calculate anything
        End If

        ' Get SP data (try CurSPParameterId first, mirroring RAMOBASED priority)
        Dim spSeries As List(Of AnalyticsDataPoint) = Nothing
        ' The current setpoint series wins, and the programmed SP is used only when the
        ' current one is unmapped, absent from the data or empty. Example: CurSP mapped but
        ' with no samples, and SP with 40 samples, means SP is used.
        If Not String.IsNullOrEmpty(zoneMap.CurSPParameterId) Then
            byParam.TryGetValue(zoneMap.CurSPParameterId, spSeries)
        End If
        If spSeries Is Nothing OrElse spSeries.Count = 0 Then
            ' Fall back to programmed SP
            If Not String.IsNullOrEmpty(zoneMap.SPParameterId) Then
                byParam.TryGetValue(zoneMap.SPParameterId, spSeries)
            End If
        End If

        ' Basic PV statistics
        CalculateBasicStats(zr, pvSeries)

        ' Ramp rate
        CalculateRampRates(zr, pvSeries)

        ' Error metrics (requires SP data for comparison)
        If spSeries IsNot Nothing AndAlso spSeries.Count > 0 Then
            ' Setpoint values are looked up at each PV timestamp through the interpolated
            ' series, so PV and SP need not be sampled at the same moments.
            Dim spLookup As New InterpolatedSeries(spSeries)
            CalculateErrorMetrics(zr, pvSeries, spLookup)
        End If

        ' Power stats (heat/cool output percentages)
        CalculatePowerStats(zr, zoneMap, byParam)

        Return zr
    End Function

    ''' <summary>
    ''' Min, max and average need at least one value, which CalculateZoneMetrics ensures by
    ''' returning early on an empty PV series.
    ''' </summary>
    Private Sub CalculateBasicStats(zr As ZoneAnalyticsReport, pvSeries As List(Of AnalyticsDataPoint))
        Dim values = pvSeries.Select(Function(p) p.NumericValue).ToArray()
        zr.MinPV = values.Min()
        zr.MaxPV = values.Max()
        zr.AvgPV = values.Average()

        ' Standard deviation
        If values.Length > 1 Then
            ' Sample standard deviation with an n - 1 divisor; a single reading leaves
            ' StdDevPV at its default. Example: readings 10, 12 and 14 have an average of 12,
            ' their squares sum to 8, 8 / 2 = 4, and the deviation is 2.
            Dim avg = zr.AvgPV
            Dim sumSquares = values.Sum(Function(v) (v - avg) * (v - avg))
            zr.StdDevPV = Math.Sqrt(sumSquares / (values.Length - 1))
        End If
    End Sub

    Private Sub CalculateErrorMetrics(zr As ZoneAnalyticsReport,
                                       pvSeries As List(Of AnalyticsDataPoint),
                                       spLookup As InterpolatedSeries)
        Dim errors As New List(Of Double)()
        Dim spValues As New List(Of Double)()
        ' Both extremes start at zero, so a zone that never goes above setpoint reports
        ' MaxOvershoot 0 at time DateTime.MinValue. Undershoot works the same way.
        Dim maxOvershoot = 0.0
        Dim maxOvershootTime = DateTime.MinValue
        Dim maxUndershoot = 0.0
        Dim maxUndershootTime = DateTime.MinValue

        For Each point In pvSeries
            Dim spAtTime = spLookup.GetValueAt(point.Timestamp)
            ' PV points where the setpoint lookup gives NaN are skipped entirely, so they
            ' count toward neither the averages nor the extremes.
            If Double.IsNaN(spAtTime) Then Continue For

            ' Example: PV 205 against SP 200 gives +5, a candidate overshoot of 5, and PV 196
            ' gives -4, a candidate undershoot of 4. The strict comparisons keep the earliest
            ' timestamp when the same extreme repeats.
            Dim errorVal = point.NumericValue - spAtTime ' Positive = overshoot, negative = undershoot
            spValues.Add(spAtTime)
            errors.Add(errorVal)

            If errorVal > maxOvershoot Then
                maxOvershoot = errorVal
                maxOvershootTime = point.Timestamp
            End If
            If -errorVal > maxUndershoot Then
                maxUndershoot = -errorVal
                maxUndershootTime = point.Timestamp
            End If
        Next

        ' HasSPData is set only if at least one PV point got a setpoint value. Otherwise the
        ' SP and error fields stay at their defaults, while the overshoot fields below are
        ' still written, as zero.
        If spValues.Count > 0 Then
            zr.HasSPData = True
            zr.AvgSP = spValues.Average()
            zr.AvgError = errors.Average()
            zr.MinError = errors.Min()
            zr.MaxError = errors.Max()

            ' Error std dev
            If errors.Count > 1 Then
                ' The same n - 1 sample deviation as for PV, applied to the signed errors. A
                ' steady offset of +3 at every point gives StdDevError 0 while AvgError is 3.
                Dim avgErr = errors.Average()
                Dim sumSquares = errors.Sum(Function(e) (e - avgErr) * (e - avgErr))
                zr.StdDevError = Math.Sqrt(sumSquares / (errors.Count - 1))
            End If
        End If

        zr.MaxOvershoot = maxOvershoot
        zr.MaxOvershootTime = maxOvershootTime
        zr.MaxUndershoot = maxUndershoot
        zr.MaxUndershootTime = maxUndershootTime
    End Sub

    Private Sub CalculatePowerStats(zr As ZoneAnalyticsReport,
                                     zoneMap As ZoneParameterMap,
                                     byParam As Dictionary(Of String, List(Of AnalyticsDataPoint)))
        ' Heat power
        Dim heatSeries As List(Of AnalyticsDataPoint) = Nothing
        ' Heat and cool outputs are handled independently. Each is averaged and maxed over its
        ' whole series when it is mapped and present; an unmapped or empty series leaves its
        ' fields at their defaults.
        If Not String.IsNullOrEmpty(zoneMap.HeatParameterId) Then
            byParam.TryGetValue(zoneMap.HeatParameterId, heatSeries)
        End If
        If heatSeries IsNot Nothing AndAlso heatSeries.Count > 0 Then
            zr.AvgHeatPower = heatSeries.Average(Function(p) p.NumericValue)
            zr.MaxHeatPower = heatSeries.Max(Function(p) p.NumericValue)
        End If

        ' Cool power
        Dim coolSeries As List(Of AnalyticsDataPoint) = Nothing
        If Not String.IsNullOrEmpty(zoneMap.CoolParameterId) Then
            byParam.TryGetValue(zoneMap.CoolParameterId, coolSeries)
        End If
        If coolSeries IsNot Nothing AndAlso coolSeries.Count > 0 Then
            zr.AvgCoolPower = coolSeries.Average(Function(p) p.NumericValue)
            zr.MaxCoolPower = coolSeries.Max(Function(p) p.NumericValue)
        End If
    End Sub

    ''' <summary>
    ''' Calculate ramp rates (C/min or F/min) from PV data.
    ''' Averages the rate of change over the entire session.
    ''' </summary>
    Private Sub CalculateRampRates(zr As ZoneAnalyticsReport, pvSeries As List(Of AnalyticsDataPoint))
        ' Fewer than three PV samples leaves both rates at their defaults.
        If pvSeries.Count < 3 Then Return ' Need at least 3 points for meaningful rate

        Dim heatRates As New List(Of Double)()
        Dim coolRates As New List(Of Double)()

        For i As Integer = 1 To pvSeries.Count - 1
            ' Each rate comes from one adjacent pair of samples. Pairs with equal timestamps
            ' give zero minutes and are skipped, which avoids dividing by zero.
            Dim dtMinutes = (pvSeries(i).Timestamp - pvSeries(i - 1).Timestamp).TotalMinutes
            If dtMinutes <= 0 Then Continue For

            Dim dvTemp = pvSeries(i).NumericValue - pvSeries(i - 1).NumericValue
            ' Example: 100.0 to 103.0 over 30 seconds is 3 / 0.5 = 6 degrees per minute, a
            ' heating rate, and 103.0 to 102.0 over one minute is a cooling rate of 1.
            Dim ratePerMinute = dvTemp / dtMinutes

            ' Filter out noise (very small rate changes)
            If Math.Abs(ratePerMinute) < _config.MinRampRateThreshold Then Continue For

            ' Only intervals whose rate size reaches MinRampRateThreshold get here. Positive
            ' rates count as heating, and negative ones are stored as positive sizes for
            ' cooling, so both averages are non-negative.
            If ratePerMinute > 0 Then
                heatRates.Add(ratePerMinute)
            Else
                coolRates.Add(Math.Abs(ratePerMinute))
            End If
        Next

        ' Rates are averaged per interval, not weighted by how long each lasted, so a brief
        ' steep interval counts as much as a long one. An empty list leaves the rate at its
        ' default, which CalculateOverallSummary drops by keeping only values above zero.
        If heatRates.Count > 0 Then
            zr.RampRateHeating = heatRates.Average()
        End If
        If coolRates.Count > 0 Then
            zr.RampRateCooling = coolRates.Average()
        End If
    End Sub

#End Region

#Region "Profile Step Analysis"

    ''' <summary>
    ''' Calculate step-based analysis by detecting parameter transitions in the
    ''' step number parameter. For each step, calculate per-zone statistics.
    ''' 
    ''' Device stores: "Step Number" (soak), "Step Type" ("Ramp Time"/"Dwell/Soak"/"End of Profile")
    ''' Each step number change + type = one segment in the profile.
    ''' </summary>
    Private Sub CalculateProfileSteps(report As OvenAnalyticsReport,
                                       zoneMaps As List(Of ZoneParameterMap),
                                       byParam As Dictionary(Of String, List(Of AnalyticsDataPoint)),
                                       sessionInfo As SessionInfoForAnalytics)
        ' Find the step number and step type parameters
        Dim stepNumParamId = sessionInfo.StepNumberParameterId
        ' Session info can name both step parameters. When either is missing, discovery fills
        ' in only the missing ones through its ByRef arguments.
        Dim stepTypeParamId = sessionInfo.StepTypeParameterId

        If String.IsNullOrEmpty(stepNumParamId) OrElse String.IsNullOrEmpty(stepTypeParamId) Then
            ' Try to discover these parameters from the data
            DiscoverStepParameters(byParam, zoneMaps, stepNumParamId, stepTypeParamId)
        End If

        ' Without a step number series no step data is reported and HasProfileStepData stays
        ' unset. A missing step type series is tolerated and only leaves the type names empty.
        If String.IsNullOrEmpty(stepNumParamId) Then Return

        Dim stepNumSeries As List(Of AnalyticsDataPoint) = Nothing
        If Not byParam.TryGetValue(stepNumParamId, stepNumSeries) OrElse stepNumSeries.Count = 0 Then Return

        ' Build step transitions: (timestamp, stepnum, steptype_string)
        Dim stepTransitions As New Dictionary(Of DateTime, String)() ' timestamp → step type text
        ' Step type samples are keyed by exact timestamp, and a later sample at the same
        ' timestamp overwrites an earlier one. A sample with no text becomes a label such as
        ' "Step 2", which CreateStepReport classifies as Unknown.
        If Not String.IsNullOrEmpty(stepTypeParamId) Then
            Dim stepTypeSeries As List(Of AnalyticsDataPoint) = Nothing
            If byParam.TryGetValue(stepTypeParamId, stepTypeSeries) Then
                For Each tp In stepTypeSeries
                    Dim stepTypeText = tp.TextValue
                    If String.IsNullOrEmpty(stepTypeText) Then
                        ' Try to decode from value
                        stepTypeText = "Step " & CInt(tp.NumericValue).ToString()
                    End If
                    stepTransitions(tp.Timestamp) = stepTypeText
                Next
            End If
        End If

        ' Group step number changes into segments
        report.HasProfileStepData = True
        Dim segments As New List(Of ProfileStepReport)()
        ' CInt rounds to the nearest integer, with ties going to the even value, so readings
        ' of 2.4 and 2.5 both count as step 2.
        Dim currentStepNum = CInt(stepNumSeries(0).NumericValue)
        Dim currentStepStart = stepNumSeries(0).Timestamp
        ' A type name is attached only when a step type sample shares the exact timestamp of a
        ' step number sample. Otherwise the segment stays unnamed and becomes Unknown.
        Dim currentStepTypeName = ""

        ' Try to get type name for the first entry
        If stepTransitions.ContainsKey(currentStepStart) Then
            currentStepTypeName = stepTransitions(currentStepStart)
        End If

        For i As Integer = 1 To stepNumSeries.Count - 1
            Dim newStepNum = CInt(stepNumSeries(i).NumericValue)
            ' A segment runs from its first step number sample to the last sample carrying the
            ' same number, so the gap up to the next step's first sample belongs to no
            ' segment. Example: samples at minutes 0, 1, 2 and 3 with values 1, 1, 2 and 2
            ' give step 1 from 0 to 1 and step 2 from 2 to 3. A return to an earlier number,
            ' as in 1, 2, 1, starts a third segment.
            If newStepNum <> currentStepNum Then
                ' Step changed — close the previous segment
                Dim stepEnd = stepNumSeries(i - 1).Timestamp
                If stepEnd >= currentStepStart Then
                    segments.Add(CreateStepReport(currentStepNum, currentStepTypeName, currentStepStart, stepEnd))
                End If

                ' Start new segment
                currentStepNum = newStepNum
                currentStepStart = stepNumSeries(i).Timestamp
                currentStepTypeName = ""
                If stepTransitions.ContainsKey(currentStepStart) Then
                    currentStepTypeName = stepTransitions(currentStepStart)
                End If
            Else
                ' Same step, but check if type changed (e.g. "Ramp Time" → "Dwell/Soak")
                If String.IsNullOrEmpty(currentStepTypeName) AndAlso stepTransitions.ContainsKey(stepNumSeries(i).Timestamp) Then
                    ' Within a step only an empty name can be filled. Once a segment has a
                    ' type name, later type changes at the same step number do not alter it.
                    currentStepTypeName = stepTransitions(stepNumSeries(i).Timestamp)
                End If
            End If
        Next

        ' Close the last segment
        Dim lastTimestamp = stepNumSeries(stepNumSeries.Count - 1).Timestamp
        ' The open segment is closed at the last step number sample, so a session that stops
        ' mid-step still reports that step.
        If lastTimestamp >= currentStepStart Then
            segments.Add(CreateStepReport(currentStepNum, currentStepTypeName, currentStepStart, lastTimestamp))
        End If

        For Each seg In segments
        Next

        ' Trim leading End segments. A profile legitimately starts in Ramp Time or
        ' Dwell/Soak. If ANY Soak or RampTime segments exist, drop everything before
        ' the first one so a brief false aux-param value mid-session cannot cause the
        ' real start of the profile to be omitted.
        Dim firstActiveIdx = segments.FindIndex(Function(s) s.StepType <> ProfileStepType.End)
        ' Unknown segments count as active here; only End segments are trimmed. Example: End,
        ' End, Ramp, Soak, End keeps Ramp, Soak, End, and an End segment after the first
        ' active one stays in the report but gets no zone metrics.
        If firstActiveIdx < 0 Then
            ' Every detected segment classified as End — drop them all
            report.HasProfileStepData = False
            Return
        End If

        Dim activeStepReports As List(Of ProfileStepReport)
        If firstActiveIdx > 0 Then
            activeStepReports = segments.Skip(firstActiveIdx).ToList()
        Else
            activeStepReports = segments
        End If

        ' For each segment, calculate per-zone statistics
        For Each stepReport In activeStepReports

            If stepReport.StepType = ProfileStepType.End Then Continue For

            ' Calculate per-zone stats for this step
            For Each zoneMap In zoneMaps
                ' A zone with no PV series in the data, or no PV samples inside the step
                ' window, yields Nothing and is left out of that step's zone list.
                Dim zoneStepReport = ComputeStepZoneMetrics(stepReport, zoneMap, byParam)
                If zoneStepReport IsNot Nothing Then
                    stepReport.ZoneReports.Add(zoneStepReport)
                End If
            Next

            ' Build a per-zone metrics summary line for each step
            For Each zr In stepReport.ZoneReports
                Dim zrLog = $"[Analytics]     {zr.ZoneName}: "
                If stepReport.StepType = ProfileStepType.Soak Then
                    zrLog &= $"PV={zr.PVAvg:F2} +/-{zr.PVStdDev:F3} Range={zr.PVRange:F2}"
                ElseIf stepReport.StepType = ProfileStepType.RampTime Then
                    zrLog &= $"{zr.StartValue:F1} -> {zr.EndValue:F1} Rate={zr.RampRate:F2}/min"
                Else
                    zrLog &= $"PV={zr.PVAvg:F2}"
                End If
                If zr.HasSPData Then
                    zrLog &= $" SP={zr.SPAvg:F2} MaxDev={zr.MaxDeviation:F2}"
                End If
            Next
        Next

        ' Propagate trimmed reports into the session report
        report.StepReports.AddRange(activeStepReports)
    End Sub

    ''' <summary>
    ''' Auto-discover step number and step type parameters if not specified in session info.
    ''' </summary>
    Private Sub DiscoverStepParameters(byParam As Dictionary(Of String, List(Of AnalyticsDataPoint)),
                                        zoneMaps As List(Of ZoneParameterMap),
                                        ByRef stepNumParamId As String,
                                        ByRef stepTypeParamId As String)
        ' Look for parameters that aren't zone mappings and have step-like characteristics
        Dim zoneParamIds As New HashSet(Of String)()
        For Each zm In zoneMaps
            If Not String.IsNullOrEmpty(zm.PVParameterId) Then zoneParamIds.Add(zm.PVParameterId)
            If Not String.IsNullOrEmpty(zm.SPParameterId) Then zoneParamIds.Add(zm.SPParameterId)
            If Not String.IsNullOrEmpty(zm.CurSPParameterId) Then zoneParamIds.Add(zm.CurSPParameterId)
            If Not String.IsNullOrEmpty(zm.HeatParameterId) Then zoneParamIds.Add(zm.HeatParameterId)
            If Not String.IsNullOrEmpty(zm.CoolParameterId) Then zoneParamIds.Add(zm.CoolParameterId)
        Next

        ' Only series unused by every zone mapping are candidates. A series chosen as step
        ' type is not also tested as step number, and each ID is filled only while still
        ' empty, so the first qualifying series in enumeration order wins.
        For Each kvp In byParam
            If zoneParamIds.Contains(kvp.Key) Then Continue For ' Skip zone parameters
            Dim series = kvp.Value
            If series.Count = 0 Then Continue For

            ' Check if this looks like a step type parameter (has text values)
            If String.IsNullOrEmpty(stepTypeParamId) AndAlso
               series.Any(Function(p) Not String.IsNullOrEmpty(p.TextValue) AndAlso
                                        (p.TextValue.IndexOf("Ramp", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                                         p.TextValue.IndexOf("Soak", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                                         p.TextValue.IndexOf("End", StringComparison.OrdinalIgnoreCase) >= 0)) Then
                ' A single sample whose text contains Ramp, Soak or End, in any letter case,
                ' is enough to pick the series, so any text containing "end" as part of a
                ' longer word also qualifies.
                stepTypeParamId = kvp.Key
                Continue For
            End If

            ' Step number is typically a small integer (0-49)
            If String.IsNullOrEmpty(stepNumParamId) AndAlso
               series.All(Function(p) String.IsNullOrEmpty(p.TextValue) AndAlso p.NumericValue >= 0 AndAlso p.NumericValue < 50 AndAlso
                                       p.NumericValue = Math.Floor(p.NumericValue)) Then
                ' Every sample must have no text and a whole-number value from 0 up to but not
                ' including 50. Example: 0, 1, 2, 3 qualifies, while a single 3.5 or 50 rules
                ' the series out.
                stepNumParamId = kvp.Key
            End If
        Next
    End Sub

    ''' <summary>
    ''' Create a step report from step transition info.
    ''' </summary>
    Private Function CreateStepReport(stepNum As Integer, stepTypeText As String,
                                       startTime As DateTime, endTime As DateTime) As ProfileStepReport
        Dim report As New ProfileStepReport()
        report.StepNumber = stepNum
        report.StartTime = startTime
        report.EndTime = endTime
        ' Duration is the segment's end minus its start, so a step with a single step number
        ' sample has zero duration.
        report.Duration = endTime - startTime

        ' Map text to enum
        report.StepTypeName = If(String.IsNullOrEmpty(stepTypeText), "Unknown", stepTypeText)
        ' Keywords are checked in order, so a name containing both RAMP and SOAK is a ramp.
        ' Example: "Dwell/Soak" is Soak, "End of Profile" is End, and "Unknown" or "Step 3"
        ' match nothing and become Unknown.
        Dim typeUpper = report.StepTypeName.ToUpperInvariant()
        If typeUpper.Contains("RAMP") Then
            report.StepType = ProfileStepType.RampTime
        ElseIf typeUpper.Contains("SOAK") OrElse typeUpper.Contains("HOLD") OrElse typeUpper.Contains("DWELL") Then
            report.StepType = ProfileStepType.Soak
        ElseIf typeUpper.Contains("END") OrElse typeUpper.Contains("IDLE") Then
            report.StepType = ProfileStepType.End
        Else
            report.StepType = ProfileStepType.Unknown
        End If

        Return report
    End Function

    ''' <summary>
    ''' Calculate per-zone statistics for a specific profile step (time window).
    ''' </summary>
    Private Function ComputeStepZoneMetrics(stepReport As ProfileStepReport,
                                             zoneMap As ZoneParameterMap,
                                             byParam As Dictionary(Of String, List(Of AnalyticsDataPoint))) As StepZoneReport
        ' Get PV data for this zone
        Dim pvSeries As List(Of AnalyticsDataPoint) = Nothing
        If Not byParam.TryGetValue(zoneMap.PVParameterId, pvSeries) Then Return Nothing

        ' Filter to step time window
        Dim pvInStep = pvSeries.Where(Function(p) p.Timestamp >= stepReport.StartTime AndAlso p.Timestamp <= stepReport.EndTime).ToList()
        ' The window includes both ends. A zone with no PV sample inside it yields Nothing.
        If pvInStep.Count = 0 Then Return Nothing

        Dim sr As New StepZoneReport()
        sr.ZoneName = zoneMap.ZoneName
        sr.DataPointCount = pvInStep.Count

        ' PV stats
        Dim pvValues = pvInStep.Select(Function(p) p.NumericValue).ToArray()
        sr.PVMin = pvValues.Min()
        sr.PVMax = pvValues.Max()
        sr.PVAvg = pvValues.Average()
        sr.PVRange = sr.PVMax - sr.PVMin
        ' The same sample standard deviation as the session stats; a single reading in the
        ' step leaves PVStdDev at its default.
        If pvValues.Length > 1 Then
            Dim avg = sr.PVAvg
            Dim sumSq = pvValues.Sum(Function(v) (v - avg) * (v - avg))
            sr.PVStdDev = Math.Sqrt(sumSq / (pvValues.Length - 1))
        End If

        ' Start/end values (first and last PV reading in the step)
        sr.StartValue = pvInStep(0).NumericValue
        sr.EndValue = pvInStep(pvInStep.Count - 1).NumericValue

        ' Ramp rate (delta temp / delta time within the step)
        Dim dtMinutes = stepReport.Duration.TotalMinutes
        ' The rate divides the change between the first and last readings by the whole step's
        ' duration, not by the time between those readings. Example: 150 to 180 over a
        ' 10-minute step is 3 per minute, and a zero-duration step leaves RampRate at its
        ' default.
        If dtMinutes > 0 Then
            sr.RampRate = (sr.EndValue - sr.StartValue) / dtMinutes
        End If

        ' SP data (try CurSPParameterId first, then SPParameterId)
        Dim spSeries As List(Of AnalyticsDataPoint) = Nothing
        If Not String.IsNullOrEmpty(zoneMap.CurSPParameterId) Then
            byParam.TryGetValue(zoneMap.CurSPParameterId, spSeries)
        End If
        If spSeries Is Nothing OrElse spSeries.Count = 0 Then
            If Not String.IsNullOrEmpty(zoneMap.SPParameterId) Then
                byParam.TryGetValue(zoneMap.SPParameterId, spSeries)
            End If
        End If
        If spSeries IsNot Nothing AndAlso spSeries.Count > 0 Then
            ' The setpoint lookup is built over the full SP series, not just this window, so
            ' values near the step edges can draw on samples outside it. Only the PV points
            ' are limited to the step.
            Dim spLookup As New InterpolatedSeries(spSeries)
            Dim spErrors As New List(Of Double)()
            Dim spValues As New List(Of Double)()

            For Each pvPoint In pvInStep
                Dim spAtTime = spLookup.GetValueAt(pvPoint.Timestamp)
                If Double.IsNaN(spAtTime) Then Continue For
                spValues.Add(spAtTime)
                spErrors.Add(pvPoint.NumericValue - spAtTime)
            Next

            If spValues.Count > 0 Then
                sr.HasSPData = True
                sr.SPAvg = spValues.Average()
                sr.ErrorAvg = spErrors.Average()
                ' MaxDeviation is the largest error size regardless of sign. Example: errors
                ' of -4 and +2 give 4, while ErrorAvg is -1.
                sr.MaxDeviation = spErrors.Max(Function(e) Math.Abs(e))
                If spErrors.Count > 1 Then
                    Dim avgE = spErrors.Average()
                    Dim sumSqE = spErrors.Sum(Function(e) (e - avgE) * (e - avgE))
                    sr.ErrorStdDev = Math.Sqrt(sumSqE / (spErrors.Count - 1))
                End If
            End If
        End If

        ' Power stats for this step
        Dim heatSeries As List(Of AnalyticsDataPoint) = Nothing
        If Not String.IsNullOrEmpty(zoneMap.HeatParameterId) Then
            byParam.TryGetValue(zoneMap.HeatParameterId, heatSeries)
        End If
        ' Heat and cool power are averaged only over samples inside the step window, and no
        ' per-step maximum is taken.
        If heatSeries IsNot Nothing Then
            Dim heatInStep = heatSeries.Where(Function(p) p.Timestamp >= stepReport.StartTime AndAlso p.Timestamp <= stepReport.EndTime).ToList()
            If heatInStep.Count > 0 Then
                sr.AvgHeatPower = heatInStep.Average(Function(p) p.NumericValue)
            End If
        End If

        Dim coolSeries As List(Of AnalyticsDataPoint) = Nothing
        If Not String.IsNullOrEmpty(zoneMap.CoolParameterId) Then
            byParam.TryGetValue(zoneMap.CoolParameterId, coolSeries)
        End If
        If coolSeries IsNot Nothing Then
            Dim coolInStep = coolSeries.Where(Function(p) p.Timestamp >= stepReport.StartTime AndAlso p.Timestamp <= stepReport.EndTime).ToList()
            If coolInStep.Count > 0 Then
                sr.AvgCoolPower = coolInStep.Average(Function(p) p.NumericValue)
            End If
        End If

        Return sr
    End Function

#End Region

#Region "Uniformity and Summary"

    ''' <summary>
    ''' Calculate heater uniformity — the difference between hottest and coldest zone PV.
    ''' RAMOBASED: read_thermal_uniformity_data()
    ''' </summary>
    Private Sub CalculateUniformity(report As OvenAnalyticsReport,
                                     zoneMaps As List(Of ZoneParameterMap),
                                     byParam As Dictionary(Of String, List(Of AnalyticsDataPoint)))
        ' Get PV series for each zone that has SP data
        Dim zonePvs = zoneMaps.Where(Function(z)
                                         ' A zone joins only if both its PV and programmed SP
                                         ' IDs are mapped and its PV series has data. The SP
                                         ' series itself is never read here.
                                         Return Not String.IsNullOrEmpty(z.PVParameterId) AndAlso
                                                Not String.IsNullOrEmpty(z.SPParameterId) AndAlso
                                                byParam.ContainsKey(z.PVParameterId)
                                     End Function).Select(Function(z) New With {.Name = z.ZoneName, .Series = byParam(z.PVParameterId)}) _
                              .ToList()

        ' Fewer than two such zones leaves the uniformity fields at their defaults.
        If zonePvs.Count < 2 Then Return ' Need at least 2 zones for uniformity

        ' Build interpolated series for each zone PV
        Dim allTimestamps = zonePvs.SelectMany(Function(z) z.Series.Select(Function(p) p.Timestamp)).Distinct().OrderBy(Function(t) t).ToList()
        ' The timestamps are the distinct union of all zone PV times, in order, and each
        ' zone's value at a given time comes from its own interpolated series.
        Dim zoneInterpolators = zonePvs.Select(Function(z) New InterpolatedSeries(z.Series)).ToList()

        Dim maxSpread = 0.0
        Dim maxSpreadTime = DateTime.MinValue
        Dim uniformityValues As New List(Of Double)()

        ' Sample at regular intervals to avoid per-point overhead for long sessions
        Dim sampleInterval = Math.Max(1, allTimestamps.Count \ 100) ' Sample ~100 points
        ' The stride is the timestamp count divided by 100, as a whole number. Example: 1,050
        ' timestamps give a stride of 10 and sample indices 0, 10, ..., 1040, which is 105
        ' points. With fewer than 200 timestamps the stride is 1 and every timestamp is used.
        For i As Integer = 0 To allTimestamps.Count - 1 Step sampleInterval
            Dim t = allTimestamps(i)
            Dim values As New List(Of Double)()

            For Each interp In zoneInterpolators
                Dim v = interp.GetValueAt(t)
                If Not Double.IsNaN(v) Then values.Add(v)
            Next

            ' A spread needs at least two zones with a value at that instant, and zones
            ' returning NaN are left out. Example: 182, 180 and 185 give a spread of 5.
            If values.Count >= 2 Then
                Dim spread = values.Max() - values.Min()
                uniformityValues.Add(spread)
                If spread > maxSpread Then
                    maxSpread = spread
                    maxSpreadTime = t
                End If
            End If
        Next

        ' With no qualifying sample, maxSpread stays 0 and its time stays DateTime.MinValue.
        ' The strict comparison keeps the earliest time when the worst spread repeats.
        report.WorstCaseUniformity = maxSpread
        report.WorstCaseUniformityTime = maxSpreadTime
        If uniformityValues.Count > 0 Then
            report.AvgUniformity = uniformityValues.Average()
        End If
    End Sub

    ''' <summary>
    ''' Calculate overall summary aggregates across all zones.
    ''' </summary>
    Private Sub CalculateOverallSummary(report As OvenAnalyticsReport)
        Dim summary = report.OverallSummary
        Dim zones = report.ZoneReports

        ' With no zone reports the summary keeps its defaults even if step data exists, so the
        ' step counts are set only when at least one zone reported.
        If zones.Count = 0 Then Return

        ' Average ramp rates (across all zones)
        Dim heatRates = zones.Where(Function(z) z.RampRateHeating > 0).Select(Function(z) z.RampRateHeating).ToList()
        ' Zones whose rate is zero or unset are excluded, so the average covers only zones
        ' that recorded a rate. Example: 4.0, 2.0 and 0 give 3.0.
        Dim coolRates = zones.Where(Function(z) z.RampRateCooling > 0).Select(Function(z) z.RampRateCooling).ToList()
        If heatRates.Count > 0 Then summary.AvgRampRateHeating = heatRates.Average()
        If coolRates.Count > 0 Then summary.AvgRampRateCooling = coolRates.Average()

        ' Max over/under shoot across zones
        summary.MaxOvershootAnyZone = zones.Max(Function(z) z.MaxOvershoot)
        ' Zones without setpoint data contribute zero extremes, which never raise the maximum
        ' because both values are non-negative.
        summary.MaxUndershootAnyZone = zones.Max(Function(z) z.MaxUndershoot)

        ' Uniformity (already calculated at session level, just surface it)
        summary.WorstUniformity = report.WorstCaseUniformity

        ' Step counts
        summary.TotalStepCount = report.StepReports.Count
        ' The counts use the trimmed StepReports, so TotalStepCount also includes Unknown and
        ' trailing End segments and can exceed ramp plus soak.
        summary.RampStepCount = report.StepReports.Where(Function(sr) sr.StepType = ProfileStepType.RampTime).Count()
        summary.SoakStepCount = report.StepReports.Where(Function(sr) sr.StepType = ProfileStepType.Soak).Count()
    End Sub

#End Region

End Class
