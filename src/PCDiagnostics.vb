Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Text

''' <summary>
''' Samples machine-wide and process-level metrics on every timer tick and shows them as labels,
''' bars and a health banner. Load fills the fixed OS details, opens the Private Bytes counter and
''' starts the timer. Each tick reads memory, CPU, threads, handles and GC data, then updates the
''' display. On the fifth tick it freezes a baseline, and from then on every tick passes the drift
''' above that baseline to UpdateHealthBanner. That method scores each metric with ScoreThreshold
''' and writes the assessment text.
''' </summary>
Public Class PCDiagnostics

    ''' <summary>
    ''' Ordered from least to most severe. Max() relies on that order to pick the worst metric, and
    ''' so do the "&gt;= Warning" checks in the assessment, so any new level must keep the ascending
    ''' order.
    ''' </summary>
    Private Enum HealthLevel
        Good
        Warning
        Critical
    End Enum

    ''' <summary>
    ''' Machine-wide CPU counter over the "_Total" instance, created with the form and disposed in
    ''' ReturnBtn_Click. NextValue reports a rate between two reads, so the first tick's reading is
    ''' typically 0.
    ''' </summary>
    Private pcCPU As New Diagnostics.PerformanceCounter("Processor", "% Processor Time", "_Total")

    ''' <summary>
    ''' Instance name used by Load to open the per-process Private Bytes counter.
    ''' </summary>
    Private ReadOnly _processName As String = Process.GetCurrentProcess().ProcessName
    ''' <summary>
    ''' Stays Nothing if Load cannot open the counter; each tick then takes private bytes as 0 MB
    ''' and feeds that into peak, min and drift.
    ''' </summary>
    Private pcPrivateBytes As Diagnostics.PerformanceCounter


    ''' <summary>
    ''' Ticks before the baseline is frozen. With the 3000 ms timer interval set in the designer
    ''' this is about 15 s, a figure SetWarmupBanner repeats through its "* 3".
    ''' </summary>
    Private Const WARMUP_TICKS As Integer = 5
    ''' <summary>
    ''' Incremented at the very start of each tick, so a tick that later throws still counts toward
    ''' warm-up.
    ''' </summary>
    Private _tickCount As Integer = 0
    ''' <summary>
    ''' Once True it is never reset while the form lives; all drift checks compare against the
    ''' values frozen on that tick.
    ''' </summary>
    Private _baselineCaptured As Boolean = False
    Private _baselinePrivateMB As Double = 0
    Private _baselineThreads As Integer = 0
    Private _baselineHandles As Integer = 0
    Private _baselineCaptureTime As DateTime = DateTime.MinValue

    ''' <summary>
    ''' Min starts at Double.MaxValue so the first sample always replaces it. Both values are reset
    ''' to the baseline value at capture, so from then on Peak and Min cover only post-baseline
    ''' samples.
    ''' </summary>
    Private _peakPrivateMB As Double = 0
    Private _minPrivateMB As Double = Double.MaxValue
    ''' <summary>
    ''' Highest managed heap seen so far; it serves as the 100% mark for ManagedHeapBar.
    ''' </summary>
    Private _managedHeapPeakMB As Double = 0

    ''' <summary>
    ''' -1 means not yet sampled. The first tick stores the current collection counts, so the GC
    ''' labels show collections since that tick rather than since the process started.
    ''' </summary>
    Private _baseGen0 As Integer = -1
    Private _baseGen1 As Integer = -1
    Private _baseGen2FormOpen As Integer = -1

    ''' <summary>
    ''' State for the Gen 2 rate window. The rate stays 0 until the first full minute has elapsed,
    ''' then holds its last value between recalculations.
    ''' </summary>
    Private _gen2AtLastRateCheck As Integer = 0
    Private _lastRateCheckTime As DateTime = DateTime.MinValue
    Private _gen2RatePerMin As Double = 0

    ''' <summary>
    ''' Thresholds in percent used (CPU in percent load), judged as absolute values without
    ''' subtracting any baseline.
    ''' </summary>
    Private Const PHYS_WARN As Double = 75.0
    Private Const PHYS_CRIT As Double = 90.0
    Private Const CPU_WARN As Double = 70.0
    Private Const CPU_CRIT As Double = 90.0

    ''' <summary>
    ''' Growth above the baseline, in MB, threads and handles. ScoreThreshold compares with &gt;=,
    ''' so a value equal to a threshold already reaches that level.
    ''' </summary>
    Private Const PB_DELTA_WARN As Double = 75.0
    Private Const PB_DELTA_CRIT As Double = 200.0
    Private Const THREAD_DELTA_WARN As Integer = 15
    Private Const THREAD_DELTA_CRIT As Integer = 30

    Private Const HANDLE_DELTA_WARN As Integer = 300
    Private Const HANDLE_DELTA_CRIT As Integer = 700

    ''' <summary>
    ''' Gen 2 collections per minute, compared with the rate computed in the tick.
    ''' </summary>
    Private Const GEN2_RATE_WARN As Double = 3.0
    Private Const GEN2_RATE_CRIT As Double = 8.0

    ''' <summary>
    ''' Sets the fixed information once and prepares the counter and tooltips. Starting the timer is
    ''' the last step, so the first tick always finds pcPrivateBytes already assigned or set to
    ''' Nothing.
    ''' </summary>
    Private Sub PCDiagnostics_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ThemeManager.ApplyTheme(Me)

        ' Byte-to-display factor, repeated in the tick: bytes * 0.95367431640625 * 0.000001. For example,
        ' 8,589,934,592 bytes gives 8192, which FormatMB shows as "8.00 GB". Keep both copies
        ' equal so that totals and available values use the same scale.
        Dim Converter As Double = 0.95367431640625
        FormScaler.ScaleForm(Me)

        OpSysLbl.Text = My.Computer.Info.OSFullName
        OpSysPlatLbl.Text = My.Computer.Info.OSPlatform
        OSVersionLbl.Text = My.Computer.Info.OSVersion
        ProcessorCntLbl.Text = $"{Environment.ProcessorCount} logical processor(s)"

        Dim totalPhysMB As Double = My.Computer.Info.TotalPhysicalMemory * Converter * 0.000001
        Dim totalVirtMB As Double = My.Computer.Info.TotalVirtualMemory * Converter * 0.000001
        TotalPhLbl.Text = FormatMB(totalPhysMB)
        TotVirtLbl.Text = FormatMB(totalVirtMB)

        ' Opening the counter can throw, for example when the instance or category cannot be
        ' found. The failure leaves Nothing behind instead of aborting the load.
        Try
            pcPrivateBytes = New Diagnostics.PerformanceCounter("Process", "Private Bytes", _processName)
        Catch ex As Exception
            pcPrivateBytes = Nothing
            PrivateBytesLbl.Text = "Counter unavailable"
        End Try

        RegisterToolTips()

        ' Tick number 0 selects the initial "~15 s" wording.
        Call SetWarmupBanner(0)

        PCSystemTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' One sampling pass. The order matters: displays first, then GC seeding and the rate window,
    ''' then baseline capture, and finally the banner. Because capture comes after the drift
    ''' calculations, on the capture tick pbDeltaMB is still 0 and the labels keep their warm-up
    ''' colours. The thread and handle deltas passed to the banner are also 0, since they subtract
    ''' the values just captured.
    ''' </summary>
    Private Sub PCSystemTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCSystemTimer.Tick

        Try
            _tickCount += 1

            Dim Converter As Double = 0.95367431640625
            ' Refresh discards cached process data so that StartTime, WorkingSet64, Threads and
            ' HandleCount describe the current moment.
            Dim proc As Process = Process.GetCurrentProcess()
            proc.Refresh()

            Dim uptime As TimeSpan = DateTime.Now - proc.StartTime
            ' Hours come from the floor of TotalHours, so they keep counting past a day: 26.1 h
            ' shows as "26h 06m 00s".
            UptimeLbl.Text = $"{CInt(Math.Floor(uptime.TotalHours)):00}h {uptime.Minutes:00}m {uptime.Seconds:00}s"

            Dim totalPhysMB As Double = My.Computer.Info.TotalPhysicalMemory * Converter * 0.000001
            Dim availPhysMB As Double = My.Computer.Info.AvailablePhysicalMemory * Converter * 0.000001
            ' The total > 0 guard avoids dividing by zero; in that case free shows 0 % and used
            ' 100 %. Example: 4,000 MB available of 16,000 MB is 25 % free and 75 % used, which
            ' equals PHYS_WARN and scores Warning.
            Dim physFreePct As Double = If(totalPhysMB > 0, availPhysMB / totalPhysMB * 100.0, 0)
            Dim physUsedPct As Double = 100.0 - physFreePct
            Dim totalVirtMB As Double = My.Computer.Info.TotalVirtualMemory * Converter * 0.000001
            Dim availVirtMB As Double = My.Computer.Info.AvailableVirtualMemory * Converter * 0.000001
            Dim virtFreePct As Double = If(totalVirtMB > 0, availVirtMB / totalVirtMB * 100.0, 0)
            Dim virtUsedPct As Double = 100.0 - virtFreePct

            PhyMemLbl.Text = FormatMB(availPhysMB)
            PerPhyLbl.Text = $"{physFreePct:N1} % free"
            VirtMemLbl.Text = FormatMB(availVirtMB)
            PerVirtMemLbl.Text = $"{virtFreePct:N1} % free"

            ' CInt rounds to the nearest integer, ties to even, before SetProgressBar clamps the
            ' value.
            SetProgressBar(PhysMemBar, CInt(physUsedPct))
            SetProgressBar(VirtMemBar, CInt(virtUsedPct))
            ' Free percent is coloured with lower-is-worse thresholds: 25 or below is Warning, 10
            ' or below is Critical. These are separate from PHYS_WARN and PHYS_CRIT, which the
            ' banner applies to percent used.
            ColorLabel(PerPhyLbl, physFreePct, 25, 10, higherIsBad:=False)

            ' The raw reading goes to the label and the banner; only the bar value is clamped to
            ' 0–100.
            Dim cpuPct As Double = pcCPU.NextValue()
            CPUPercentLbl.Text = $"{cpuPct:N1} %"
            SetProgressBar(CPUBar, CInt(cpuPct))
            ColorLabel(CPUPercentLbl, cpuPct, CPU_WARN, CPU_CRIT)

            Dim privateMB As Double = 0
            If pcPrivateBytes IsNot Nothing Then
                privateMB = pcPrivateBytes.NextValue() * Converter * 0.000001
            End If

            PrivateBytesLbl.Text = FormatMB(privateMB)

            ' During warm-up these track the spread across warm-up ticks; at capture both are
            ' reset to the baseline value.
            If privateMB > _peakPrivateMB Then _peakPrivateMB = privateMB
            If privateMB < _minPrivateMB Then _minPrivateMB = privateMB

            MaxPrivateLbl.Text = FormatMB(_peakPrivateMB)
            MinPrivateLbl.Text = FormatMB(_minPrivateMB)

            ' Post-baseline growth = how much Private Bytes has GROWN above the captured baseline.
            Dim pbDeltaMB As Double = 0
            ' Drops below the baseline are clipped to 0, so shrinking memory shows "+0.00 MB" and
            ' never lowers the level. Example: baseline 180 MB and current 260 MB gives +80 MB,
            ' which is Warning (≥75).
            If _baselineCaptured Then
                pbDeltaMB = Math.Max(0, privateMB - _baselinePrivateMB)
                DiffPrivateLbl.Text = $"+{FormatMB(pbDeltaMB)} above baseline ({FormatMB(_baselinePrivateMB)})"
                ColorLabel(DiffPrivateLbl, pbDeltaMB, PB_DELTA_WARN, PB_DELTA_CRIT)
            Else

                ' During warm-up the label shows the raw peak-minus-min spread in grey, and no
                ' threshold colour is applied.
                Dim cumulative As Double = If(_minPrivateMB < Double.MaxValue, _peakPrivateMB - _minPrivateMB, 0)
                DiffPrivateLbl.Text = $"{FormatMB(cumulative)}  (establishing baseline...)"
                DiffPrivateLbl.ForeColor = Color.DimGray
            End If

            ' The bar is relative to the session peak, not to any limit: 180 MB now against a 200
            ' MB peak shows 90. On the capture tick the peak equals the current value, so the bar
            ' reads 100.
            Dim privBarPct As Integer = If(_peakPrivateMB > 0, CInt(privateMB / _peakPrivateMB * 100.0), 0)
            SetProgressBar(PrivBytesBar, privBarPct)

            Dim wsMB As Double = proc.WorkingSet64 * Converter * 0.000001
            Dim peakWsMB As Double = proc.PeakWorkingSet64 * Converter * 0.000001

            WorkingSetLbl.Text = FormatMB(wsMB)
            PeakWSLbl.Text = FormatMB(peakWsMB)

            ' GetTotalMemory(False) does not force a collection, so the figure includes garbage
            ' that has not been collected yet. The variable holds megabytes.
            Dim managedBytes As Double = System.GC.GetTotalMemory(False) * Converter * 0.000001
            If managedBytes > _managedHeapPeakMB Then _managedHeapPeakMB = managedBytes
            ManagedHeapLbl.Text = $"{FormatMB(managedBytes)}  (session peak: {FormatMB(_managedHeapPeakMB)})"

            ' Same peak-relative scaling as PrivBytesBar.
            Dim mgdPct As Integer = If(_managedHeapPeakMB > 0, CInt(managedBytes / _managedHeapPeakMB * 100.0), 0)
            SetProgressBar(ManagedHeapBar, mgdPct)

            Dim currentThreads As Integer = proc.Threads.Count
            Dim currentHandles As Integer = proc.HandleCount

            ThreadCntLbl.Text = currentThreads.ToString("N0")
            HandleCnt.Text = currentHandles.ToString("N0")

            ' Colour reflects growth over the baseline, not the absolute count. Example: baseline
            ' 40 threads and now 58 is +18, which is Warning (≥15). Before the baseline exists,
            ' the labels are reset to black.
            If _baselineCaptured Then
                ColorLabel(ThreadCntLbl, currentThreads - _baselineThreads, THREAD_DELTA_WARN, THREAD_DELTA_CRIT)
                ColorLabel(HandleCnt, currentHandles - _baselineHandles, HANDLE_DELTA_WARN, HANDLE_DELTA_CRIT)
            Else
                ThreadCntLbl.ForeColor = Color.Black
                HandleCnt.ForeColor = Color.Black
            End If

            Dim currentGen0 As Integer = System.GC.CollectionCount(0)
            Dim currentGen1 As Integer = System.GC.CollectionCount(1)
            Dim currentGen2 As Integer = System.GC.CollectionCount(2)

            ' Seeds the per-form GC baselines and the first rate window on the first tick only.
            If _baseGen0 = -1 Then
                _baseGen0 = currentGen0
                _baseGen1 = currentGen1
                _baseGen2FormOpen = currentGen2
                _gen2AtLastRateCheck = currentGen2
                _lastRateCheckTime = DateTime.Now
            End If

            GCGen0Lbl.Text = $"{currentGen0 - _baseGen0}"
            GCGen1Lbl.Text = $"{currentGen1 - _baseGen1}"
            GCGen2Lbl.Text = $"{currentGen2 - _baseGen2FormOpen}"

            Dim now As DateTime = DateTime.Now
            ' The rate is recomputed only once at least a minute has passed since the previous
            ' window. With 3 s ticks that is about every 20 ticks, and the window can run slightly
            ' over a minute. Example: 4 Gen 2 collections in 1.02 min gives 3.92/min, which is
            ' Warning.
            Dim minutesSinceCheck As Double = (now - _lastRateCheckTime).TotalMinutes

            If minutesSinceCheck >= 1.0 Then
                Dim deltaGen2 As Integer = currentGen2 - _gen2AtLastRateCheck
                _gen2RatePerMin = If(minutesSinceCheck > 0, CDbl(deltaGen2) / minutesSinceCheck, 0)

                _gen2AtLastRateCheck = currentGen2
                _lastRateCheckTime = now
            End If

            ' The label text is a cumulative count, but its colour is driven by the per-minute
            ' rate.
            If _baselineCaptured Then
                ColorLabel(GCGen2Lbl, _gen2RatePerMin, GEN2_RATE_WARN, GEN2_RATE_CRIT)
            Else
                GCGen2Lbl.ForeColor = Color.Black
            End If

            ' HeapSizeBytes is the whole managed heap, so LOHSizeLbl shows the total heap. The .NET
            ' Framework does not report the free space left between objects, so FragLbl shows 0.
            Dim gcInfo = New With {.HeapSizeBytes = GC.GetTotalMemory(False), .FragmentedBytes = 0L}
            LOHSizeLbl.Text = FormatMB(gcInfo.HeapSizeBytes * Converter * 0.000001)
            FragLbl.Text = FormatMB(gcInfo.FragmentedBytes * Converter * 0.000001)

            ' The baseline uses the values sampled on this same tick. Resetting peak and min here
            ' makes Peak, Min and the growth figures start from the baseline value.
            If Not _baselineCaptured AndAlso _tickCount >= WARMUP_TICKS Then

                _baselinePrivateMB = privateMB
                _baselineThreads = currentThreads
                _baselineHandles = currentHandles
                _baselineCaptureTime = DateTime.Now
                _baselineCaptured = True

                _peakPrivateMB = privateMB
                _minPrivateMB = privateMB
            End If

            ' Until capture, only the countdown banner is refreshed; after capture, the banner and
            ' assessment are rebuilt on every tick.
            If Not _baselineCaptured Then

                Call SetWarmupBanner(_tickCount)
            Else

                Dim threadDelta As Integer = currentThreads - _baselineThreads
                Dim handleDelta As Integer = currentHandles - _baselineHandles

                Call UpdateHealthBanner(physUsedPct, cpuPct, pbDeltaMB, threadDelta, handleDelta, _gen2RatePerMin)
            End If

        Catch ex As Exception
            ' Any exception ends this tick and is reported in DiagMsgLbl. The timer keeps running,
            ' and the next successful tick overwrites the message through the banner methods.
            DiagMsgLbl.Text = $"Timer error: {ex.Message}"
        End Try

    End Sub


    ''' <summary>
    ''' The countdown is (5 − ticks) × 3 seconds, clamped at 0: after tick 2 it shows 9 s. Tick 0
    ''' gets the longer startup wording.
    ''' </summary>
    Private Sub SetWarmupBanner(Optional ByVal ticksSoFar As Integer = 0)

        Dim secondsRemaining As Integer = Math.Max(0, (WARMUP_TICKS - ticksSoFar) * 3)
        HealthPanel.BackColor = Color.FromArgb(52, 73, 94)

        HealthDotLbl.Text = "..."

        ' Keeps the label backgrounds transparent so the panel colour set above shows behind each
        ' label.
        HealthDotLbl.BackColor = Color.Transparent
        HealthTitleLbl.BackColor = Color.Transparent
        HealthStatusLbl.BackColor = Color.Transparent
        HealthMsgLbl.BackColor = Color.Transparent

        HealthStatusLbl.Text = "ESTABLISHING BASELINE"
        HealthMsgLbl.Text = If(ticksSoFar = 0,
            "Sampling the application at startup — baseline captures in ~15 s. No alerts will fire during this period.",
            $"Sampling in progress — baseline captures in ~{secondsRemaining} s.")

        DiagMsgLbl.ForeColor = Color.DimGray
        DiagMsgLbl.Text = "Baseline not yet captured." & Environment.NewLine & Environment.NewLine &
            "The form is collecting initial samples to determine what normal looks like for this session before any alerts can be raised." & Environment.NewLine & Environment.NewLine &
            "This prevents false alarms from startup-phase memory growth, JIT compilation, and initial data loading — all of which are expected behaviour, not problems." & Environment.NewLine & Environment.NewLine &
            $"Baseline will be ready in approximately {secondsRemaining} seconds." & Environment.NewLine & Environment.NewLine &
            "Once captured, alerts will only trigger when a metric drifts significantly above the baseline value, not because it happens to be a large number."

    End Sub

    ''' <summary>
    ''' Scores six metrics, takes the worst as the overall level, and sets the banner colour, symbol
    ''' and text to match. The assessment lists every metric when all are Good; otherwise it lists
    ''' only the metrics at Warning or above.
    ''' </summary>
    Private Sub UpdateHealthBanner(ByVal physUsedPct As Double, ByVal cpuPct As Double,
                                ByVal pbDeltaMB As Double, ByVal threadDelta As Integer,
                                ByVal handleDelta As Integer, ByVal gen2RatePerMin As Double)

        ' Physical RAM and CPU are scored on absolute percentages; the other four are scored on
        ' drift or rate.
        Dim physLevel As HealthLevel = ScoreThreshold(physUsedPct, PHYS_WARN, PHYS_CRIT)
        Dim cpuLevel As HealthLevel = ScoreThreshold(cpuPct, CPU_WARN, CPU_CRIT)

        Dim pbLevel As HealthLevel = ScoreThreshold(pbDeltaMB, PB_DELTA_WARN, PB_DELTA_CRIT)
        Dim thdLevel As HealthLevel = ScoreThreshold(threadDelta, THREAD_DELTA_WARN, THREAD_DELTA_CRIT)
        Dim hdlLevel As HealthLevel = ScoreThreshold(handleDelta, HANDLE_DELTA_WARN, HANDLE_DELTA_CRIT)
        Dim gen2Level As HealthLevel = ScoreThreshold(gen2RatePerMin, GEN2_RATE_WARN, GEN2_RATE_CRIT)

        ' Max over the enum yields the worst level, so one Critical metric makes the whole banner
        ' Critical. Example: CPU at 72 % (Warning) with handles at +710 (Critical) gives Critical.
        Dim overallLevel As HealthLevel = {physLevel, cpuLevel, pbLevel, thdLevel, hdlLevel, gen2Level}.Max()

        Select Case overallLevel
            Case HealthLevel.Good
                HealthPanel.BackColor = Color.FromArgb(39, 174, 96)
                HealthStatusLbl.Text = "HEALTHY"
                HealthMsgLbl.Text = "All metrics stable — no significant drift from baseline."
                HealthDotLbl.Text = "●"
                DiagMsgLbl.ForeColor = Color.FromArgb(30, 130, 76)
            Case HealthLevel.Warning
                HealthPanel.BackColor = Color.FromArgb(211, 137, 0)
                HealthStatusLbl.Text = "WARNING"
                HealthMsgLbl.Text = "One or more metrics have drifted above baseline — see assessment below."
                HealthDotLbl.Text = "▲"
                DiagMsgLbl.ForeColor = Color.FromArgb(153, 85, 0)
            Case HealthLevel.Critical
                HealthPanel.BackColor = Color.FromArgb(192, 57, 43)
                HealthStatusLbl.Text = "CRITICAL"
                HealthMsgLbl.Text = "A critical threshold has been crossed — investigate immediately."
                HealthDotLbl.Text = "✖"
                DiagMsgLbl.ForeColor = Color.FromArgb(150, 30, 20)
        End Select

        HealthDotLbl.BackColor = Color.Transparent
        HealthTitleLbl.BackColor = Color.Transparent
        HealthStatusLbl.BackColor = Color.Transparent
        HealthMsgLbl.BackColor = Color.Transparent

        Dim sb As New System.Text.StringBuilder()

        ' CInt rounds the elapsed time to the nearest whole minute.
        Dim minutesSinceBaseline As Integer = CInt((DateTime.Now - _baselineCaptureTime).TotalMinutes)

        If overallLevel = HealthLevel.Good Then

            sb.AppendLine("All monitored metrics are stable.")
            sb.AppendLine()
            sb.AppendLine($"  Baseline captured {minutesSinceBaseline} min ago  ({_baselineCaptureTime:HH:mm:ss})")
            sb.AppendLine()
            sb.AppendLine($"  Private Bytes baseline : {FormatMB(_baselinePrivateMB)}")

            sb.AppendLine($"  Growth above baseline  : +{FormatMB(pbDeltaMB)}  " &
                  $"(warn > +{CInt(PB_DELTA_WARN)} MB, critical > +{CInt(PB_DELTA_CRIT)} MB)")
            sb.AppendLine()
            ' The current count is rebuilt as baseline plus delta. The +#;-#;0 format prints "+3",
            ' "-2" or "0".
            sb.AppendLine($"  Threads : {_baselineThreads + threadDelta}  " &
                  $"(baseline {_baselineThreads}, delta {threadDelta:+#;-#;0},  " &
                  $"warn if delta > +{THREAD_DELTA_WARN})")
            sb.AppendLine($"  Handles : {_baselineHandles + handleDelta}  " &
                  $"(baseline {_baselineHandles}, delta {handleDelta:+#;-#;0},  " &
                  $"warn if delta > +{HANDLE_DELTA_WARN})")
            sb.AppendLine()
            sb.AppendLine($"  Gen 2 GC rate : {_gen2RatePerMin:N1} /min  " &
                  $"(warn > {GEN2_RATE_WARN}/min, critical > {GEN2_RATE_CRIT}/min)")
            sb.AppendLine($"  CPU          : {cpuPct:N1} %   Physical RAM used : {physUsedPct:N1} %")
            sb.AppendLine()
            sb.AppendLine("  Alerts only fire when a metric drifts meaningfully above its baseline.")
            sb.AppendLine("  High absolute values present at startup are not flagged as problems.")

        Else

            sb.AppendLine($"One or more metrics have drifted above their baseline " &
                  $"(captured {minutesSinceBaseline} min ago at {_baselineCaptureTime:HH:mm:ss}):")
            sb.AppendLine()

            ' Each section appears only when its own metric is at Warning or above, and the
            ' sections always come in this fixed order.
            If physLevel >= HealthLevel.Warning Then
                Dim phLabel As String = If(physLevel = HealthLevel.Critical, "CRITICAL", "WARNING")
                sb.AppendLine($"{phLabel}  Physical RAM: {physUsedPct:N1} % used  " &
                      $"(warn >{CInt(PHYS_WARN)} %, critical >{CInt(PHYS_CRIT)} %)")
                sb.AppendLine("  This is a system-wide threshold, not application-specific.")
                If physLevel = HealthLevel.Critical Then
                    sb.AppendLine("  Windows will begin aggressive paging, causing severe slowdowns and possible crashes.")
                    sb.AppendLine("  Close other applications. In Task Manager -> Details, sort by Working Set.")
                Else
                    sb.AppendLine("  RAM is elevated. Monitor for growth or close unused applications.")
                End If
                sb.AppendLine()
            End If

            If cpuLevel >= HealthLevel.Warning Then
                Dim cpLabel As String = If(cpuLevel = HealthLevel.Critical, "CRITICAL", "WARNING")
                sb.AppendLine($"{cpLabel}  CPU: {cpuPct:N1} %  (warn >{CInt(CPU_WARN)} %, critical >{CInt(CPU_CRIT)} %)")
                If cpuLevel = HealthLevel.Critical Then
                    sb.AppendLine("  CPU is saturated. UI will feel unresponsive; timer ticks may be delayed.")
                    sb.AppendLine("  Use VS Diagnostic Tools -> CPU Usage to find the hot method.")
                    sb.AppendLine("  Common causes: tight loops, heavy LINQ on the UI thread, runaway timer callbacks.")
                Else
                    sb.AppendLine("  CPU is elevated. If sustained, profile with VS Diagnostic Tools.")
                End If
                sb.AppendLine()
            End If

            If pbLevel >= HealthLevel.Warning Then

                Dim pbLabel As String = If(pbLevel = HealthLevel.Critical, "CRITICAL", "WARNING")
                ' Baseline plus the clipped delta equals the current value whenever the current
                ' value is above the baseline, which holds in this branch.
                Dim currentAbsMB As Double = _baselinePrivateMB + pbDeltaMB
                sb.AppendLine($"{pbLabel}  Private Bytes growth above baseline: +{FormatMB(pbDeltaMB)}")
                sb.AppendLine($"  Baseline: {FormatMB(_baselinePrivateMB)}   Current: {FormatMB(currentAbsMB)}")
                sb.AppendLine($"  (warn > +{CInt(PB_DELTA_WARN)} MB, critical > +{CInt(PB_DELTA_CRIT)} MB above baseline)")
                If pbLevel = HealthLevel.Critical Then
                    sb.AppendLine("  This strongly suggests a memory leak in this session.")
                    sb.AppendLine("  Use VS Performance Profiler -> Memory Usage: take a snapshot now,")
                    sb.AppendLine("  exercise the app, take another, then compare to find accumulating types.")
                    sb.AppendLine("  Common causes: event handlers not unsubscribed (+=), static collections")
                    sb.AppendLine("  growing without bound, Bitmaps/Graphics not Disposed, open Streams held.")
                    sb.AppendLine("  If Gen 2 rate is also elevated, the two together confirm a managed leak.")
                Else
                    sb.AppendLine("  Growth is notable. Monitor over the next 15-30 minutes.")
                    sb.AppendLine("  If the trend continues rising a slow leak is likely.")
                End If
                sb.AppendLine()
            End If

            If thdLevel >= HealthLevel.Warning Then
                Dim thLabel As String = If(thdLevel = HealthLevel.Critical, "CRITICAL", "WARNING")

                sb.AppendLine($"{thLabel}  Thread count: {_baselineThreads + threadDelta}  " &
                      $"(baseline: {_baselineThreads}, delta: +{threadDelta})")
                sb.AppendLine($"  (warn if delta > +{THREAD_DELTA_WARN}, critical if delta > +{THREAD_DELTA_CRIT})")
                If thdLevel = HealthLevel.Critical Then
                    sb.AppendLine("  Threads are being created faster than they finish — likely a thread leak.")
                    sb.AppendLine("  Check for fire-and-forget Task.Run inside loops, BackgroundWorker instances")
                    sb.AppendLine("  spawned without checking IsBusy, or timers overlapping their own callbacks.")
                    sb.AppendLine("  Use VS Debug -> Windows -> Threads to inspect call stacks of all live threads.")
                Else
                    sb.AppendLine("  Thread count has grown above baseline. Verify no background operations are")
                    sb.AppendLine("  being started repeatedly (e.g. on button click or timer) without completing.")
                End If
                sb.AppendLine()
            End If

            If hdlLevel >= HealthLevel.Warning Then
                Dim hdLabel As String = If(hdlLevel = HealthLevel.Critical, "CRITICAL", "WARNING")

                sb.AppendLine($"{hdLabel}  Open handles: {_baselineHandles + handleDelta}  " &
                      $"(baseline: {_baselineHandles}, delta: +{handleDelta})")
                sb.AppendLine($"  (warn if delta > +{HANDLE_DELTA_WARN}, critical if delta > +{HANDLE_DELTA_CRIT})")
                If hdlLevel = HealthLevel.Critical Then
                    sb.AppendLine("  OS resources (files, registry keys, GDI objects) are being acquired")
                    sb.AppendLine("  without being released — a non-memory resource leak.")
                    sb.AppendLine("  Use Sysinternals Process Explorer -> Properties -> Handles to identify types.")
                    sb.AppendLine("  Ensure all IDisposable objects (FileStream, Image, Bitmap, SqlConnection)")
                    sb.AppendLine("  are wrapped in Using blocks or have Dispose() called explicitly.")
                Else
                    sb.AppendLine("  Handle count has grown above baseline. Audit IDisposable usage in recent code.")
                End If
                sb.AppendLine()
            End If

            If gen2Level >= HealthLevel.Warning Then
                Dim g2Label As String = If(gen2Level = HealthLevel.Critical, "CRITICAL", "WARNING")

                sb.AppendLine($"{g2Label}  Gen 2 GC rate: {_gen2RatePerMin:N1} collections/minute")
                ' The "60-s window" is the minimum span; the actual window depends on when ticks
                ' fall.
                sb.AppendLine($"  (warn > {GEN2_RATE_WARN}/min, critical > {GEN2_RATE_CRIT}/min, measured over 60-s window)")
                If gen2Level = HealthLevel.Critical Then
                    sb.AppendLine("  Frequent Gen 2 collections mean severe managed heap pressure.")
                    sb.AppendLine("  Each Gen 2 is a full stop-the-world collection — the UI will stutter visibly.")
                    sb.AppendLine("  Use VS Memory Usage profiler: look for types with very high instance counts")
                    sb.AppendLine("  or objects surviving long enough to reach Gen 2 (typically >85 KB or long-lived).")
                    sb.AppendLine("  Is Private Bytes also elevated? Both together confirm a managed memory leak.")
                Else
                    sb.AppendLine("  Gen 2 rate is elevated. Monitor for 10 more minutes.")
                    sb.AppendLine("  If rising, look for large allocations (arrays, bitmaps) or long-lived references")
                    sb.AppendLine("  preventing short-lived objects from being collected.")
                End If
                sb.AppendLine()
            End If
        End If
        ' TrimEnd removes the blank line appended after the last section.
        DiagMsgLbl.Text = sb.ToString().TrimEnd()

    End Sub

    ''' <summary>
    ''' Both comparisons are inclusive, and warnThreshold is assumed to be below critThreshold.
    ''' Example: 200 MB against 75/200 returns Critical.
    ''' </summary>
    Private Shared Function ScoreThreshold(ByVal value As Double, ByVal warnThreshold As Double,
                                         ByVal critThreshold As Double) As HealthLevel
        If value >= critThreshold Then Return HealthLevel.Critical
        If value >= warnThreshold Then Return HealthLevel.Warning
        Return HealthLevel.Good
    End Function

    ''' <summary>
    ''' ProgressBar.Value throws outside Minimum..Maximum. The designer keeps the default range of
    ''' 0–100, so clamping to that range keeps every caller safe from out-of-range inputs.
    ''' </summary>
    Private Shared Sub SetProgressBar(ByVal bar As ProgressBar, ByVal value As Integer)

        bar.Value = Math.Max(0, Math.Min(100, value))
        Return
    End Sub

    ''' <summary>
    ''' With higherIsBad it reuses ScoreThreshold; otherwise lower values are worse, and
    ''' critThreshold must be the smaller number. Example: 20 % free against 25/10 gives Warning.
    ''' </summary>
    Private Shared Sub ColorLabel(ByVal lbl As Label, ByVal value As Double,
                                ByVal warnThreshold As Double, ByVal critThreshold As Double,
                                Optional ByVal higherIsBad As Boolean = True)

        Dim level As HealthLevel
        If higherIsBad Then
            level = ScoreThreshold(value, warnThreshold, critThreshold)
        Else
            If value <= critThreshold Then
                level = HealthLevel.Critical
            ElseIf value <= warnThreshold Then
                level = HealthLevel.Warning
            Else
                level = HealthLevel.Good
            End If
        End If
        Select Case level
            Case HealthLevel.Good : lbl.ForeColor = Color.FromArgb(30, 130, 76)
            Case HealthLevel.Warning : lbl.ForeColor = Color.FromArgb(180, 100, 0)
            Case HealthLevel.Critical : lbl.ForeColor = Color.FromArgb(192, 57, 43)
        End Select

    End Sub

    ''' <summary>
    ''' Takes megabytes; from 1024 upward it divides by 1024 and labels the result GB, so 1536
    ''' becomes "1.50 GB". N2 adds culture-specific grouping and decimal separators.
    ''' </summary>
    Private Shared Function FormatMB(ByVal valueMB As Double) As String

        If valueMB >= 1024.0 Then
            Return $"{valueMB / 1024.0:N2} GB"
        Else
            Return $"{valueMB:N2} MB"
        End If

    End Function

    ''' <summary>
    ''' The thread, handle and Gen 2 tooltips insert the threshold constants, so changing a constant
    ''' updates its tooltip text too.
    ''' </summary>
    Private Sub RegisterToolTips()

        DiagToolTip.SetToolTip(TotalPhLbl,
            "Total physical RAM installed in this machine.")

        DiagToolTip.SetToolTip(PhyMemLbl,
            "Physical RAM currently not in use by any process.")

        DiagToolTip.SetToolTip(PerPhyLbl,
            "% of physical RAM that is free. Below 25% is concerning.")

        DiagToolTip.SetToolTip(TotVirtLbl,
            "Total virtual address space available to the OS.")

        DiagToolTip.SetToolTip(VirtMemLbl,
            "Virtual memory not currently committed.")

        DiagToolTip.SetToolTip(PerVirtMemLbl,
            "% of virtual memory that is free.")

        DiagToolTip.SetToolTip(CPUPercentLbl,
            "Overall CPU load across all cores, sampled every 3 seconds.")

        DiagToolTip.SetToolTip(PrivateBytesLbl,
            "Private Bytes: memory reserved by this process that cannot be shared. Primary leak indicator.")

        DiagToolTip.SetToolTip(MaxPrivateLbl,
            "Highest Private Bytes since baseline was captured.")

        DiagToolTip.SetToolTip(MinPrivateLbl,
            "Lowest Private Bytes since baseline was captured.")

        DiagToolTip.SetToolTip(DiffPrivateLbl,
            "Growth in Private Bytes ABOVE the captured baseline value." & Environment.NewLine &
            "Startup-phase growth is excluded — only post-baseline drift is measured.")

        DiagToolTip.SetToolTip(WorkingSetLbl,
            "Physical RAM pages currently mapped to this process.")

        DiagToolTip.SetToolTip(PeakWSLbl,
            "Highest Working Set since process started.")

        DiagToolTip.SetToolTip(ManagedHeapLbl,
            "Bytes allocated on the .NET managed heap. Rising trend = managed memory growth.")

        DiagToolTip.SetToolTip(ThreadCntLbl,
            $"Thread count. Alert fires only if count grows by {THREAD_DELTA_WARN}+ threads above the baseline " &
            "— the absolute count at startup is not judged.")

        DiagToolTip.SetToolTip(HandleCnt,
            $"OS handles held by this process. Alert fires only if count grows by {HANDLE_DELTA_WARN}+ above the baseline value.")

        DiagToolTip.SetToolTip(GCGen0Lbl,
            "Gen 0 GC collections since this form opened. Cheap and frequent — not a concern.")

        DiagToolTip.SetToolTip(GCGen1Lbl,
            "Gen 1 GC collections since this form opened.")

        DiagToolTip.SetToolTip(GCGen2Lbl,
            "Gen 2 GC collections since this form opened." & Environment.NewLine &
            $"Alert fires when RATE exceeds {GEN2_RATE_WARN}/min (warn) or {GEN2_RATE_CRIT}/min (critical)" & Environment.NewLine &
            "measured over a rolling 60-second window.")

        DiagToolTip.SetToolTip(UptimeLbl,
            "How long this process has been running.")

        DiagToolTip.SetToolTip(ProcessorCntLbl,
            "Number of logical CPU cores.")

    End Sub

    ''' <summary>
    ''' The timer is stopped before the counters are disposed, so no tick reads a disposed counter.
    ''' The form's ControlBox is off, which leaves this button as the close path defined here.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        PCSystemTimer.Enabled = False
        If pcPrivateBytes IsNot Nothing Then pcPrivateBytes.Dispose()
        If pcCPU IsNot Nothing Then pcCPU.Dispose()
        Me.Close()

    End Sub

End Class
