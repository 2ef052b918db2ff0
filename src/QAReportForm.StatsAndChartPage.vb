Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports Microsoft.Data
Imports MBAXPLib
Imports PdfSharpCore
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Pdf
Imports System.Math
Imports System.Text
Imports ChartDirector
Imports Profile.DesignForms.Templates
Imports System.Drawing.Design
Imports System.Diagnostics
Imports System.Collections.Generic
Imports System.Linq
Imports System.Threading.Thread
Imports Profile.Controls
Imports System.Reflection
Imports Profile.Drivers
Partial Public Class QAReportForm
    Inherits System.Windows.Forms.Form


#Region "Chart-Based Report"

    ''' <summary>
    ''' Builds Stats-Table page + Overview trend charts from a logging session.
    ''' Auto-selects the most recent trend session in the database.
    ''' Returns Nothing if no trend session exists.
    '''
    ''' The Stats-Table page shows per-step statistics broken out by event boundaries
    ''' (one row per step).
    ''' The Overview page shows full-scale time-series trend charts (zone + external).
    ''' </summary>
    Private Function BuildStatsAndChartPage() As List(Of XYChart)
        ' Returns Nothing when no database path is set or the file is absent, so no connection is
        ' attempted and callers must treat Nothing as "no stats page".
        If String.IsNullOrEmpty(_databasePath) OrElse Not File.Exists(_databasePath) Then
            DebugLog("BuildStatsAndChartPage: EARLY EXIT — no database path or file missing: " & If(_databasePath, "(null)"))
            Return Nothing
        End If

        Try
            DebugLog("BuildStatsAndChartPage: START — dbPath=" & _databasePath)
            ' The connection string uses the System.Data.SQLite "Data Source=...;Version=3;" form;
            ' the path is inserted as it stands.
            Dim connStr = "Data Source=" & _databasePath & ";Version=3;"
            ' -1 stays as the "no session chosen" value unless the trend-session query below
            ' returns a row; the check after that query depends on this starting value.
            Dim sessionId As Integer = -1
            Dim sessionName As String = ""

            Using conn As New SQLite.SQLiteConnection(connStr)
                conn.Open()
                DebugLog("BuildStatsAndChartPage: DB opened OK")

                ' ----------------------------------------------------------------
                ' DIAGNOSTIC: Dump all sessions and step values to find what's in the DB
                ' ----------------------------------------------------------------
                Using cmdAll As New SQLite.SQLiteCommand(
                    "SELECT SessionId, SessionName, IsTrendSession, StartTime, EndTime " &
                    "FROM LoggingSessions ORDER BY StartTime DESC LIMIT 10", conn)
                    ' This reader and the two step dumps after the session lookup only write to
                    ' DebugLog; nothing they read changes the session choice or the statistics.
                    Using rdrAll = cmdAll.ExecuteReader()
                        DebugLog("BuildStatsAndChartPage: === ALL SESSIONS (most recent 10) ===")
                        Do While rdrAll.Read()
                            Dim sid = rdrAll.GetValue(0).ToString()
                            Dim sname = rdrAll.GetValue(1).ToString()
                            Dim isTrend = rdrAll.GetValue(2).ToString()
                            Dim st = rdrAll.GetValue(3).ToString()
                            Dim en = If(rdrAll.IsDBNull(4), "(null)", rdrAll.GetValue(4).ToString())
                            DebugLog("  Session " & sid & " [" & sname & "] IsTrend=" & isTrend & "  Start=" & st & "  End=" & en)
                        Loop
                    End Using
                End Using

                ' First try to find an existing trend session
                Using cmd As New SQLite.SQLiteCommand(
                    "SELECT SessionId, SessionName FROM LoggingSessions " &
                    "WHERE IsTrendSession = 1 ORDER BY StartTime DESC LIMIT 1", conn)
                    ' Only the newest row with IsTrendSession = 1, ordered by StartTime, is read,
                    ' so older trend sessions are never reported.
                    Using rdr = cmd.ExecuteReader()
                        If rdr.Read() Then
                            sessionId = rdr.GetInt32(0)
                            sessionName = rdr.GetString(1)
                        End If
                    End Using
                End Using

                ' The sentinel is still -1 only when no trend session row was found, so the method
                ' stops before any step or zone work.
                If sessionId < 0 Then
                    DebugLog("BuildStatsAndChartPage: EARLY EXIT — no trend session found in DB")
                    Return Nothing
                End If
                DebugLog("BuildStatsAndChartPage: Selected trend session " & sessionId & " = '" & sessionName & "'")

                ' ----------------------------------------------------------------
                ' DIAGNOSTIC: Dump distinct Current Step values in this session
                ' ----------------------------------------------------------------
                Using cmdSteps As New SQLite.SQLiteCommand(
                    "SELECT DISTINCT CAST(Value AS INTEGER) AS StepVal, COUNT(*) AS Cnt, MIN(Timestamp) AS FirstTs, MAX(Timestamp) AS LastTs " &
                    "FROM TimeSeriesData " &
                    "WHERE SessionId = @sid AND ParameterId = 403 AND Value IS NOT NULL " &
                    "GROUP BY CAST(Value AS INTEGER) ORDER BY MIN(Timestamp)", conn)
                    ' The session id is passed as a bound parameter rather than joined into the
                    ' SQL text.
                    cmdSteps.Parameters.AddWithValue("@sid", sessionId)
                    Using rdrSteps = cmdSteps.ExecuteReader()
                        DebugLog("BuildStatsAndChartPage: Step values in session " & sessionId & ":")
                        Dim anyRows As Boolean = False
                        Do While rdrSteps.Read()
                            anyRows = True
                            DebugLog("  Step=" & rdrSteps.GetValue(0).ToString() & "  Count=" & rdrSteps.GetValue(1).ToString() & "  First=" & rdrSteps.GetValue(2).ToString() & "  Last=" & rdrSteps.GetValue(3).ToString())
                        Loop
                        ' anyRows only decides whether the "no Current Step rows" line is logged.
                        If Not anyRows Then
                            DebugLog("  (no Current Step rows found in session " & sessionId & ")")
                        End If
                    End Using
                End Using

                ' Also check Current Step across ALL sessions regardless of session selection
                Using cmdStepsAll As New SQLite.SQLiteCommand(
                    "SELECT t.SessionId, CAST(t.Value AS INTEGER) AS StepVal, COUNT(*) AS Cnt, MIN(t.Timestamp) AS FirstTs, MAX(t.Timestamp) AS LastTs " &
                    "FROM TimeSeriesData t " &
                    "WHERE t.ParameterId = 403 AND t.Value IS NOT NULL " &
                    "GROUP BY t.SessionId, CAST(t.Value AS INTEGER) " &
                    "ORDER BY t.SessionId DESC, MIN(t.Timestamp) LIMIT 30", conn)
                    Using rdrStepsAll = cmdStepsAll.ExecuteReader()
                        DebugLog("BuildStatsAndChartPage: Step values across ALL sessions:")
                        Do While rdrStepsAll.Read()
                            DebugLog("  Sess=" & rdrStepsAll.GetValue(0).ToString() & "  Step=" & rdrStepsAll.GetValue(1).ToString() & "  Count=" & rdrStepsAll.GetValue(2).ToString() & "  First=" & rdrStepsAll.GetValue(3).ToString() & "  Last=" & rdrStepsAll.GetValue(4).ToString())
                        Loop
                    End Using
                End Using

                ' ----------------------------------------------------------------
                ' DETECT STEP BOUNDARIES from Current Step changes in the session
                ' ----------------------------------------------------------------
                Dim stepBoundaries As New List(Of StepBoundary)
                ' Counts every step row read, including rows whose timestamp fails to parse, so
                ' the logged total can be larger than the number of samples that shaped the
                ' boundaries.
                Dim totalStepRows As Integer = 0
                Using cmd As New SQLite.SQLiteCommand(
                    "SELECT Timestamp, Value FROM TimeSeriesData " &
                    "WHERE SessionId = @sid AND ParameterId = 403 AND Value IS NOT NULL " &
                    "ORDER BY Timestamp", conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)
                    Using rdr = cmd.ExecuteReader()
                        ' Starting at -1 makes the first parsed row always open a boundary, since
                        ' a step value converted with CInt is compared against it.
                        Dim prevStep As Integer = -1
                        Dim prevTime As Date = Date.MinValue
                        While rdr.Read()
                            totalStepRows += 1
                            Dim tsStr = rdr.GetString(0)
                            Dim dt As Date
                            ' Rows whose timestamp text does not parse are skipped entirely; they
                            ' neither start nor extend a step.
                            If Date.TryParse(tsStr, dt) Then
                                ' CInt rounds to the nearest integer and sends halves to the even
                                ' value, so a stored 2.5 reads as step 2.
                                Dim stepVal = CInt(rdr.GetDouble(1))
                                ' A change of value closes the running boundary and opens a new
                                ' one. For example, step rows 1@10:00, 1@10:05 and 2@10:07 give
                                ' step 1 from 10:00 to 10:07 and step 2 starting at 10:07.
                                If stepVal <> prevStep Then
                                    DebugLog("BuildStatsAndChartPage: Step transition at " & dt.ToString("HH:mm:ss") & ": " & CStr(prevStep) & " -> " & CStr(stepVal))
                                    ' The closing step's end is set to the transition time, so
                                    ' neighbouring steps share that instant. Because the windows
                                    ' below use >= and <=, a sample at exactly that time counts in
                                    ' both steps.
                                    If prevStep >= 0 AndAlso stepBoundaries.Count > 0 Then
                                        stepBoundaries.Last().EndTime = dt
                                    End If
                                    ' A new boundary starts with zero length; later rows with the
                                    ' same value stretch its EndTime.
                                    stepBoundaries.Add(New StepBoundary With {
                                        .StepNumber = stepVal,
                                        .StartTime = dt,
                                        .EndTime = dt
                                    })
                                    prevStep = stepVal
                                Else
                                    ' A repeated step value only moves the current boundary's end
                                    ' forward to this row's time.
                                    If stepBoundaries.Count > 0 Then
                                        stepBoundaries.Last().EndTime = dt
                                    End If
                                End If
                            End If
                        End While
                    End Using
                End Using

                DebugLog("BuildStatsAndChartPage: Processed " & totalStepRows & " 'Current Step' rows, found " & stepBoundaries.Count & " boundaries")

                ' Fall back to a whole-session overview page when step data is absent or
                ' empty (e.g. older logs recorded before the Current Step parameter was
                ' tracked, or sessions where all boundaries were step-0 pre-run noise).
                If stepBoundaries.Count = 0 Then
                    DebugLog("BuildStatsAndChartPage: stepBoundaries=0 — falling back to whole-session page")
                    ' The open connection is handed on, so the whole-session page reads through
                    ' the same connection before this Using block disposes it.
                    Return BuildWholeSessionPage(conn, sessionId, sessionName)
                End If

                ' The session may contain multiple profile runs — each run starts over
                ' at step 1.  Keep only the boundaries from the *last* such run so the
                ' report reflects what the user most recently executed.
                Dim lastStep1Idx As Integer = -1
                ' The scan runs from the end so the first step-1 boundary it meets is the start of
                ' the most recent run.
                For idx = stepBoundaries.Count - 1 To 0 Step -1
                    If stepBoundaries(idx).StepNumber = 1 Then
                        lastStep1Idx = idx
                        Exit For
                    End If
                Next
                ' Trimming happens only when the last step 1 is not already at index 0. For
                ' example, boundaries 1,2,3,1,2 give lastStep1Idx = 3, so the first three are
                ' removed and 1,2 remain. With no step 1 at all (-1), nothing is removed.
                If lastStep1Idx > 0 Then
                    Dim boundariesToRemove = lastStep1Idx
                    DebugLog("BuildStatsAndChartPage: Multiple profile runs detected. Keeping only last run starting at boundary index " & lastStep1Idx & " (removing " & boundariesToRemove & " earlier boundaries)")
                    stepBoundaries.RemoveRange(0, boundariesToRemove)
                End If

                ' After the trim the list holds at most one run, plus any boundaries that came
                ' before a step 1 when no step 1 exists.
                DebugLog("BuildStatsAndChartPage: After last-run trim: " & stepBoundaries.Count & " boundaries")
                For Each sb In stepBoundaries
                    DebugLog("  Step " & sb.StepNumber & ": " & sb.StartTime.ToString("HH:mm:ss") & " -> " & sb.EndTime.ToString("HH:mm:ss"))
                Next

                ' Determine the session’s first *real* step start time (steps 1..N) before
                ' we strip the step-0 pre-run noise.  Data logged before this moment should
                ' not be counted in any step’s statistics (e.g. operator was adjusting
                ' process variables before the profile was started).
                Dim firstRealStepTime As Date = (From sb In stepBoundaries Where sb.StepNumber > 0 Select sb.StartTime).DefaultIfEmpty(Date.MaxValue).Min()
                ' Date.MaxValue, from DefaultIfEmpty, marks that only step-0 boundaries remain.
                ' With that value every step-0 start time is earlier than it, so the next
                ' RemoveAll clears the whole list.
                DebugLog("BuildStatsAndChartPage: firstRealStepTime=" & If(firstRealStepTime = Date.MaxValue, "MaxValue (no real steps)", firstRealStepTime.ToString("HH:mm:ss")))

                ' Remove pre-run boundaries (step 0) that occur before the first real step.
                ' These are "shutdown" / pre-run entries that should not appear in the report.
                Dim removedStep0 = stepBoundaries.RemoveAll(Function(sb As StepBoundary) sb.StepNumber = 0 AndAlso sb.StartTime < firstRealStepTime)
                ' RemoveAll returns how many boundaries it dropped. Step-0 boundaries that start
                ' after the first real step are kept and renumbered below.
                DebugLog("BuildStatsAndChartPage: Removed " & removedStep0 & " pre-run step-0 entries")
                ' Reached when every boundary was a pre-run step 0. The same whole-session
                ' fallback as the empty case is used.
                If stepBoundaries.Count = 0 Then
                    DebugLog("BuildStatsAndChartPage: All step boundaries were step-0 (no profile steps ran) — falling back to whole-session page")
                    Return BuildWholeSessionPage(conn, sessionId, sessionName)
                End If

                ' If step-0 boundaries exist but real steps are present, assign step-0
                ' entries to (max real step + 1) so they appear as their own row labeled
                ' with the next sequence number.
                Dim maxRealStep As Integer = (From sb In stepBoundaries Where sb.StepNumber > 0 Select sb.StepNumber).DefaultIfEmpty(0).Max()
                ' DefaultIfEmpty(0) keeps Max from throwing, but at least one real step always
                ' exists here because step-0 entries start no earlier than the first real step.
                ' For example, steps 1,2,3 with a trailing 0 give a display number of 4.
                Dim zeroStepDisplayNum = maxRealStep + 1
                For Each sb In stepBoundaries
                    ' Every remaining step-0 boundary gets the same number, so two separate step-0
                    ' periods would both show as step 4 in that example.
                    If sb.StepNumber = 0 Then sb.StepNumber = zeroStepDisplayNum
                Next
                ' Re-sort by start time so rows appear in chronological order
                stepBoundaries.Sort(Function(a, b) a.StartTime.CompareTo(b.StartTime))
                ' The list logged here is the final set of steps that gets type lookups and
                ' statistics rows.
                DebugLog("BuildStatsAndChartPage: After cleanup/renumber — " & stepBoundaries.Count & " final boundaries:")
                For Each sb In stepBoundaries
                    DebugLog("  Step " & sb.StepNumber & ": " & sb.StartTime.ToString("HH:mm:ss") & " -> " & sb.EndTime.ToString("HH:mm:ss"))
                Next

                ' ----------------------------------------------------------------
                ' Look up StepType for each boundary from 'Type' parameter changes
                ' ----------------------------------------------------------------
                DebugLog("BuildStatsAndChartPage: Looking up step types...")
                ' Each boundary runs its own query for the first Type value, ordered by time, that
                ' falls inside the step's window, inclusive at both ends.
                For Each sb In stepBoundaries
                    Using cmd As New SQLite.SQLiteCommand(
                        "SELECT COALESCE(TextValue, CAST(Value AS TEXT)) FROM TimeSeriesData " &
                        "WHERE ParameterId = 405 AND Timestamp >= @t1 AND Timestamp <= @t2 " &
                        "AND (TextValue IS NOT NULL OR Value IS NOT NULL) " &
                        "ORDER BY Timestamp LIMIT 1", conn)
                        ' The window is written as "yyyy-MM-dd HH:mm:ss" text, so the comparison
                        ' is against the stored timestamp text. Fractional seconds of the boundary
                        ' times are dropped.
                        cmd.Parameters.AddWithValue("@t1", sb.StartTime.ToString("yyyy-MM-dd HH:mm:ss"))
                        cmd.Parameters.AddWithValue("@t2", sb.EndTime.ToString("yyyy-MM-dd HH:mm:ss"))
                        ' TextValue is preferred and the numeric Value, cast to text, is used only
                        ' when TextValue is null. A step with no Type row in its window keeps
                        ' whatever StepType it had before.
                        Dim result = cmd.ExecuteScalar()
                        If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                            sb.StepType = result.ToString().Trim()
                        End If
                    End Using
                Next
                DebugLog("BuildStatsAndChartPage: Step types done.")

                ' ----------------------------------------------------------------
                ' Find zone PV parameters (internal names and display names)
                ' ----------------------------------------------------------------
                DebugLog("BuildStatsAndChartPage: Querying zone PV parameters...")
                ' pvParamIds fixes the order of zone parameters for every step. paramDisplayNames
                ' is keyed by the same ids and is indexed directly later, so both must be filled
                ' together.
                Dim pvParamIds As New List(Of Integer)
                Dim paramDisplayNames As New Dictionary(Of Integer, String)()
                Using cmd As New SQLite.SQLiteCommand(
                    "SELECT DISTINCT t.ParameterId, COALESCE(p.DefaultDisplayName, p.InternalName) " &
                    "FROM TimeSeriesData t " &
                    "JOIN ParameterDefinitions p ON t.ParameterId = p.ParameterId " &
                    "WHERE t.SessionId = @sid AND t.Value IS NOT NULL " &
                    "AND p.Category = 'Zone' " &
                    "ORDER BY t.ParameterId", conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)
                    Using rdr = cmd.ExecuteReader()
                        While rdr.Read()
                            Dim pid = rdr.GetInt32(0)
                            pvParamIds.Add(pid)
                            ' The name from the database is passed through GetDisplayNameForParam,
                            ' and the trend series at the end of the method goes through the same
                            ' call, so table rows and chart series use matching names.
                            paramDisplayNames(pid) = GetDisplayNameForParam(rdr.GetString(1))
                        End While
                    End Using
                End Using
                ' The join over pvParamIds uses paramDisplayNames for each id, which works because
                ' both were filled in the same loop.
                DebugLog("BuildStatsAndChartPage: Found " & pvParamIds.Count & " PV params: " & String.Join(", ", pvParamIds.Select(Function(p) paramDisplayNames(p))))

                ' Fall back to a whole-session page when no PV time-series data exists
                ' (e.g. session contains only step transitions with no data recorded,
                ' or older logs where the TimeSeriesData table lacks zone values).
                If pvParamIds.Count = 0 Then
                    ' Without any zone parameter there would be nothing to compute per step, so
                    ' the session page is built without step statistics.
                    DebugLog("BuildStatsAndChartPage: pvParamIds=0 — falling back to whole-session page")
                    Return BuildWholeSessionPage(conn, sessionId, sessionName)
                End If

                ' ----------------------------------------------------------------
                ' For each step boundary × each PV param: compute statistics
                ' ----------------------------------------------------------------
                DebugLog("BuildStatsAndChartPage: Computing per-step statistics...")
                ' Each step adds one StepStats per zone parameter. Rows for End steps are always
                ' added, and other steps add a row only when they have at least two samples.
                Dim allStats As New List(Of StepStats)

                ' Debug: write initial setup info to a temp file
                Dim debugPath As String = Path.Combine(Path.GetTempPath(), "QAReport_Debug.txt")
                ' dbg collects the diagnostic text in memory; it is written to the temp file only
                ' once the stats loop has finished.
                Dim dbg As New System.Text.StringBuilder()
                dbg.AppendLine("=== QA Report Debug: " & DateTime.Now.ToString() & " ===")
                dbg.AppendLine("SessionId=" & sessionId & "  SessionName=" & sessionName)
                dbg.AppendLine("Step boundaries found: " & stepBoundaries.Count)
                For Each sb In stepBoundaries
                    dbg.AppendLine("  Step " & sb.StepNumber & " [" & sb.StepType & "] " & sb.StartTime.ToString("HH:mm:ss") & " -> " & sb.EndTime.ToString("HH:mm:ss"))
                Next
                ' The setpoint count and the two sample dumps that follow cover every session in
                ' the database, not only the selected one, and are used only for the debug text.
                Dim spTotal As Integer = 0
                ' ExecuteScalar on COUNT(*) always yields a row; the null check only guards the
                ' CInt conversion.
                Using spCmd As New SQLite.SQLiteCommand("SELECT COUNT(*) FROM TimeSeriesData t JOIN ParameterDefinitions p ON t.ParameterId=p.ParameterId WHERE p.InternalName='Current Setpoint' AND t.Value IS NOT NULL", conn)
                    Dim spResult = spCmd.ExecuteScalar()
                    If spResult IsNot Nothing Then spTotal = CInt(spResult)
                End Using
                dbg.AppendLine("Total rows for 'Current Setpoint' in DB: " & spTotal)

                Using diagCmd As New SQLite.SQLiteCommand("SELECT t.SessionId, t.Timestamp, t.Value FROM TimeSeriesData t JOIN ParameterDefinitions p ON t.ParameterId=p.ParameterId WHERE p.InternalName='Current Setpoint' AND t.Value IS NOT NULL ORDER BY t.Timestamp LIMIT 5", conn)
                    Using diagRdr = diagCmd.ExecuteReader()
                        dbg.AppendLine("First 5 'Current Setpoint' rows:")
                        While diagRdr.Read()
                            dbg.AppendLine("  SessId=" & diagRdr.GetValue(0).ToString() & "  TS=" & diagRdr.GetValue(1).ToString() & "  Val=" & diagRdr.GetValue(2).ToString())
                        End While
                    End Using
                End Using

                Using hlCmd As New SQLite.SQLiteCommand("SELECT t.SessionId, p.InternalName, t.Timestamp, t.Value FROM TimeSeriesData t JOIN ParameterDefinitions p ON t.ParameterId=p.ParameterId WHERE p.InternalName IN ('High Band','Low Band') AND t.Value IS NOT NULL ORDER BY t.Timestamp LIMIT 10", conn)
                    Using hlRdr = hlCmd.ExecuteReader()
                        dbg.AppendLine("First 10 High/Low Band rows:")
                        While hlRdr.Read()
                            dbg.AppendLine("  SessId=" & hlRdr.GetValue(0).ToString() & "  Name=" & hlRdr.GetValue(1).ToString() & "  TS=" & hlRdr.GetValue(2).ToString() & "  Val=" & hlRdr.GetValue(3).ToString())
                        End While
                    End Using
                End Using

                ' ConfigureControlLoops takes SetupInfoTemp, and only its Loop1IsCascade flag is
                ' used here.
                DebugLog("BuildStatsAndChartPage: Calling LoopConfiguration.ConfigureControlLoops...")
                Dim loopCfg = LoopConfiguration.ConfigureControlLoops(Me.SetupInfoTemp)
                ' A cascade loop 1 counts as two zones, otherwise one. This count is the cutoff
                ' for choosing loop-1 or loop-2 parameter names below.
                Dim loop1ZoneCount As Integer = If(loopCfg.Loop1IsCascade, 2, 1)
                DebugLog("BuildStatsAndChartPage: LoopConfig done. loop1ZoneCount=" & loop1ZoneCount)
                DebugLog("BuildStatsAndChartPage: Entering per-step stats loop (" & stepBoundaries.Count & " boundaries)...")

                ' Both window ends are formatted once per step and reused by the setpoint, band
                ' and sample queries for every zone.
                For Each sb In stepBoundaries
                    Dim t1str = sb.StartTime.ToString("yyyy-MM-dd HH:mm:ss")
                    Dim t2str = sb.EndTime.ToString("yyyy-MM-dd HH:mm:ss")
                    ' A step whose type contains "End" in any letter case gets no database
                    ' queries. Each zone gets a placeholder row with SampleCount 0, and only the
                    ' step, type and name fields are set.
                    If sb.StepType.IndexOf("End", StringComparison.OrdinalIgnoreCase) >= 0 Then
                        For Each pvId In pvParamIds
                            allStats.Add(New StepStats() With {.StepNumber = sb.StepNumber, .StepType = sb.StepType, .ParamName = paramDisplayNames(pvId), .SampleCount = 0})
                        Next
                        ' Continue For skips the per-zone queries and statistics for this End
                        ' step.
                        Continue For
                    End If

                    For Each pvId In pvParamIds
                        ' Determine loop number: params up to loop1ZoneCount belong to Loop 1, else Loop 2
                        Dim loopNum As Integer = If(pvParamIds.IndexOf(pvId) < loop1ZoneCount, 1, 2)
                        ' The three names are matched against ParameterDefinitions.InternalName,
                        ' so the loop-2 rows must be logged under the names that end in " 2".
                        Dim spName As String = If(loopNum = 1, "Current Setpoint", "Current Setpoint 2")
                        Dim hiName As String = If(loopNum = 1, "High Band", "High Band 2")
                        Dim loName As String = If(loopNum = 1, "Low Band", "Low Band 2")

                        ' Look up the active setpoint AND tolerance bands in effect at this step.
                        ' 1. Most recent setpoint at/before step start (tolerance ±60 s)
                        Dim targetSP As Double = Double.NaN
                        ' The window reaches from 60 seconds before step start to step end, and
                        ' DESC LIMIT 1 takes the latest value in it. A setpoint change logged
                        ' during the step therefore wins over one logged just before it starts.
                        Using spCmd As New SQLite.SQLiteCommand(
                            "SELECT t.Value FROM TimeSeriesData t " &
                            "JOIN ParameterDefinitions p ON t.ParameterId = p.ParameterId " &
                            "WHERE p.InternalName = @spName AND t.Timestamp >= datetime(@t1, '-60 seconds') AND t.Timestamp <= @t2 " &
                            "AND t.Value IS NOT NULL ORDER BY t.Timestamp DESC LIMIT 1", conn)
                            ' The parameter name, start and end are all bound. datetime(@t1, '-60
                            ' seconds') returns the same "yyyy-MM-dd HH:mm:ss" text form, so the
                            ' lower bound compares correctly against stored text.
                            spCmd.Parameters.AddWithValue("@spName", spName)
                            spCmd.Parameters.AddWithValue("@t1", t1str)
                            spCmd.Parameters.AddWithValue("@t2", t2str)
                            ' targetSP stays NaN when nothing is logged in the window. NaN then
                            ' drives the band normalising step and the error baseline further
                            ' down.
                            Dim spResult = spCmd.ExecuteScalar()
                            If spResult IsNot Nothing AndAlso Not IsDBNull(spResult) Then
                                targetSP = CDbl(spResult)
                            End If
                        End Using

                        ' 2+3. High and low tolerance bands in effect at this step (same ±60 s window).
                        Dim tolHigh As Double = Double.NaN ' Offset above setpoint (e.g. +1.5)
                        ' This uses the same window and same latest-value rule as the setpoint
                        ' query, applied to the high band name for this loop.
                        Using hbCmd As New SQLite.SQLiteCommand(
                            "SELECT t.Value FROM TimeSeriesData t " &
                            "JOIN ParameterDefinitions p ON t.ParameterId = p.ParameterId " &
                            "WHERE p.InternalName = @hbName AND t.Timestamp >= datetime(@t1, '-60 seconds') AND t.Timestamp <= @t2 " &
                            "AND t.Value IS NOT NULL ORDER BY t.Timestamp DESC LIMIT 1", conn)
                            hbCmd.Parameters.AddWithValue("@hbName", hiName)
                            hbCmd.Parameters.AddWithValue("@t1", t1str)
                            hbCmd.Parameters.AddWithValue("@t2", t2str)
                            ' With no high band row, tolHigh stays NaN and is left unnormalised.
                            Dim hbResult = hbCmd.ExecuteScalar()
                            If hbResult IsNot Nothing AndAlso Not IsDBNull(hbResult) Then
                                tolHigh = CDbl(hbResult)
                            End If
                        End Using
                        ' tolLow also starts as NaN, so a missing low band row is visible as NaN
                        ' rather than zero.
                        Dim tolLow As Double = Double.NaN ' Offset below setpoint (e.g. 1.5, displayed as -1.5)
                        ' Same query shape again, this time for the low band of this loop.
                        Using lbCmd As New SQLite.SQLiteCommand(
                            "SELECT t.Value FROM TimeSeriesData t " &
                            "JOIN ParameterDefinitions p ON t.ParameterId = p.ParameterId " &
                            "WHERE p.InternalName = @lbName AND t.Timestamp >= datetime(@t1, '-60 seconds') AND t.Timestamp <= @t2 " &
                            "AND t.Value IS NOT NULL ORDER BY t.Timestamp DESC LIMIT 1", conn)
                            lbCmd.Parameters.AddWithValue("@lbName", loName)
                            lbCmd.Parameters.AddWithValue("@t1", t1str)
                            lbCmd.Parameters.AddWithValue("@t2", t2str)
                            Dim lbResult = lbCmd.ExecuteScalar()
                            If lbResult IsNot Nothing AndAlso Not IsDBNull(lbResult) Then
                                tolLow = CDbl(lbResult)
                            End If
                        End Using

                        ' Normalise: convert the absolute band values to offsets from the setpoint
                        If Not Double.IsNaN(targetSP) AndAlso Not Double.IsNaN(tolHigh) Then tolHigh = tolHigh - targetSP
                        ' The two offsets are measured in opposite directions so both come out
                        ' positive. For example, SP 100 with a high band of 101.5 gives tolHigh
                        ' 1.5, and a low band of 98.5 gives tolLow 1.5. If the setpoint is NaN,
                        ' the band values stay as absolute values.
                        If Not Double.IsNaN(targetSP) AndAlso Not Double.IsNaN(tolLow) Then tolLow = targetSP - tolLow

                        ' NaN values are written as the text "NaN" in the debug line; numbers are
                        ' shown to two decimals.
                        dbg.AppendLine("  Step " & sb.StepNumber & " pvId=" & pvId & " loop=" & loopNum & " sp=" & spName & " SP=" & If(Double.IsNaN(targetSP), "NaN", targetSP.ToString("F2")) & " tolH=" & If(Double.IsNaN(tolHigh), "NaN", tolHigh.ToString("F2")) & " tolL=" & If(Double.IsNaN(tolLow), "NaN", tolLow.ToString("F2")))

                        ' Get time-series data for this PV in this step window
                        Dim stepValues As New List(Of Double)
                        ' Unlike the setpoint and band lookups, the sample query is limited to the
                        ' selected session and to this one zone parameter, within the inclusive
                        ' step window.
                        Using cmd As New SQLite.SQLiteCommand(
                            "SELECT Value FROM TimeSeriesData " &
                            "WHERE SessionId = @sid AND ParameterId = @pid AND Timestamp >= @t1 AND Timestamp <= @t2 " &
                            "AND Value IS NOT NULL", conn)
                            ' Every value is bound. The same t1str/t2str text used for the lookups
                            ' sets the window edges.
                            cmd.Parameters.AddWithValue("@sid", sessionId)
                            cmd.Parameters.AddWithValue("@pid", pvId)
                            cmd.Parameters.AddWithValue("@t1", t1str)
                            cmd.Parameters.AddWithValue("@t2", t2str)
                            Using rdr = cmd.ExecuteReader()
                                While rdr.Read()
                                    stepValues.Add(rdr.GetDouble(0))
                                End While
                            End Using
                        End Using

                        ' Steps with fewer than two samples add no row for that zone, so that zone
                        ' is absent from the table for that step.
                        If stepValues.Count >= 2 Then
                            ' Average, Min and Max are taken from one array so all figures
                            ' describe the same samples.
                            Dim arr = stepValues.ToArray()
                            ' Actual PV: mean of all samples
                            Dim pvAvg = arr.Average()
                            ' Std dev of actual PV around its mean
                            Dim meanOfSqDiffs = arr.Select(Function(v) (v - pvAvg) * (v - pvAvg)).Average()
                            ' Error: each sample minus the setpoint (the PV mean stands in when no setpoint was logged)
                            Dim setpointForError = If(Double.IsNaN(targetSP), pvAvg, targetSP)
                            ' With no logged setpoint, the PV mean is used as the baseline, so
                            ' AvgError comes out as 0 and MaxError as the largest excess over the
                            ' mean.
                            Dim errors = arr.Select(Function(v) v - setpointForError).ToArray()
                            ' AvgError equals pvAvg minus the baseline. For example, samples 99
                            ' and 103 with SP 100 give errors -1 and 3 and an AvgError of 1.
                            Dim errorAvg = errors.Average()
                            ' Both spreads divide by the sample count (population form). Because
                            ' each error is its sample shifted by one constant, StdDevError equals
                            ' StdDev. In the example, both are 2.
                            Dim meanOfSqErr = errors.Select(Function(e) (e - errorAvg) * (e - errorAvg)).Average()
                            ' Duration is the boundary's span in minutes, taken from parsed
                            ' timestamps. The three tolerance fields carry NaN whenever their
                            ' lookups found nothing.
                            allStats.Add(New StepStats() With {
                            .StepNumber = sb.StepNumber,
                            .StepType = sb.StepType,
                            .ParamName = paramDisplayNames(pvId),
                            .TargetSP = targetSP,
                            .TolHigh = tolHigh,
                            .TolLow = tolLow,
                            .PVMin = arr.Min(),
                            .PVMax = arr.Max(),
                            .PVAvg = pvAvg,
                            .StdDev = Math.Sqrt(meanOfSqDiffs),
                            .StdDevError = Math.Sqrt(meanOfSqErr),
                            .MaxError = errors.Max(),
                            .AvgError = errorAvg,
                            .Duration = (sb.EndTime - sb.StartTime).TotalMinutes,
                            .SampleCount = arr.Length
                        })
                        End If

                    Next
                Next
                ' The count logged here is the number of table rows, including End-step
                ' placeholders.
                DebugLog("BuildStatsAndChartPage: Stats loop complete. allStats.Count=" & allStats.Count)

                ' AppendAllText adds to the file in the temp folder instead of replacing it, so
                ' each report run adds a new block. An exception earlier in the method means this
                ' block is never written.
                File.AppendAllText(debugPath, dbg.ToString())

                ' ----------------------------------------------------------------
                ' Load time-series data for the trend line charts
                ' ----------------------------------------------------------------
                DebugLog("BuildStatsAndChartPage: Loading time-series for trend chart...")
                ' The trend data is keyed by display name, not by parameter id. Two zone
                ' parameters that share a display name would merge into one series.
                Dim paramData As New Dictionary(Of String, List(Of KeyValuePair(Of Date, Double)))
                ' The query orders by Timestamp, so each name's list is built in time order. The
                ' query covers the whole session, not only the trimmed last run.
                Using tsCmd As New SQLite.SQLiteCommand(
                    "SELECT t.Timestamp, COALESCE(p.DefaultDisplayName, p.InternalName), t.Value " &
                    "FROM TimeSeriesData t " &
                    "JOIN ParameterDefinitions p ON t.ParameterId = p.ParameterId " &
                    "WHERE t.SessionId = @sid AND t.Value IS NOT NULL " &
                    "AND p.Category = 'Zone' " &
                    "ORDER BY t.Timestamp", conn)
                    tsCmd.Parameters.AddWithValue("@sid", sessionId)
                    Using rdr = tsCmd.ExecuteReader()
                        While rdr.Read()
                            Dim dt As Date
                            ' Rows with an unparsable timestamp are left out of the chart data,
                            ' matching the way step detection skips them.
                            If Date.TryParse(rdr.GetString(0), dt) Then
                                Dim paramName = GetDisplayNameForParam(rdr.GetString(1))
                                ' A name's list is created the first time that name appears in the
                                ' result set.
                                If Not paramData.ContainsKey(paramName) Then
                                    paramData(paramName) = New List(Of KeyValuePair(Of Date, Double))()
                                End If
                                ' Each point pairs the parsed time with the raw value; no step
                                ' filtering is applied.
                                paramData(paramName).Add(New KeyValuePair(Of Date, Double)(dt, rdr.GetDouble(2)))
                            End If
                        End While
                    End Using
                End Using
                DebugLog("BuildStatsAndChartPage: Time-series loaded. paramData.Count=" & paramData.Count & " keys=[" & String.Join(", ", paramData.Keys) & "]")

                DebugLog("BuildStatsAndChartPage: Closing DB connection...")
                ' The database is closed before rendering, so RenderStatsPage works only from the
                ' in-memory lists.
                conn.Close()
                DebugLog("BuildStatsAndChartPage: DB closed. Calling RenderStatsPage...")

                ' ----- Render stats table + trend charts -----
                DebugLog("BuildStatsAndChartPage: allStats.Count=" & allStats.Count & "  paramData.Count=" & paramData.Count & "  sessionName=" & sessionName)

                DebugLog("BuildStatsAndChartPage: calling RenderStatsPage...")
                ' RenderStatsPage gets the step rows, the per-name trend series and the session
                ' name, and its result is returned as-is.
                Dim statsPages = RenderStatsPage(allStats, paramData, sessionName)
                DebugLog("BuildStatsAndChartPage: RenderStatsPage returned " & If(statsPages IsNot Nothing, statsPages.Count.ToString() & " page(s)", "Nothing"))

                ' Returning from inside the Using block still disposes the connection.
                Return statsPages
            End Using

        Catch ex As Exception
            ' The nested Try keeps a failure while building or logging the message from escaping,
            ' so the method still returns Nothing.
            Try
                Dim msg = "[BuildStatsAndChartPage EXCEPTION] " & ex.GetType().FullName & ": " & ex.Message & Environment.NewLine & ex.StackTrace
                If ex.InnerException IsNot Nothing Then
                    msg &= Environment.NewLine & "  INNER: " & ex.InnerException.GetType().FullName & ": " & ex.InnerException.Message
                End If
                DebugLog(msg)
            Catch
            End Try
            ' Any exception in the steps above ends here. Callers see Nothing, the same result as
            ' "no data", and never see the exception.
            Return Nothing
        End Try
    End Function

#End Region

End Class
