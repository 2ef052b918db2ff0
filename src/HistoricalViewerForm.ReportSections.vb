Imports System.IO
Imports System.Data.SQLite
Imports ChartDirector

Partial Public Class HistoricalViewerForm
    Inherits Form

    ' ═══════════════════════════════════════════════════════════════════════
    ' CSV EXPORT HELPER METHODS
    ' ═══════════════════════════════════════════════════════════════════════

    ''' <summary>
    ''' Write batch info from database (queries database directly)
    ''' </summary>
    Private Sub WriteBatchInfoFromDatabase(writer As StreamWriter, padding As String)
        ' Writes up to two label/value rows for the selected session, each with the label one
        ' column to the right of the padding; commas in the values become spaces, empty or NULL
        ' values produce no row, and any failure simply leaves the section out.
        Try
            Dim sessionId As Integer? = Nothing
            ' A session id is taken only when the selection is past index 0 and is a
            ' SessionListItem; at index 0 or with nothing selected, the method writes nothing.
            If Me.lstSessions IsNot Nothing AndAlso lstSessions.SelectedIndex > 0 AndAlso TypeOf lstSessions.SelectedItem Is SessionListItem Then
                sessionId = CType(lstSessions.SelectedItem, SessionListItem).SessionId
            End If
            If Not sessionId.HasValue OrElse String.IsNullOrEmpty(_connectionString) Then Return

            Using connection As New SQLiteConnection(_connectionString)
                connection.Open()

                ' Only columns 0 and 3 are read below, so the row count is one at most because of
                ' the SessionId filter.
                Dim sql As String = "SELECT SessionName, StartTime, EndTime, EquipmentName
                           FROM LoggingSessions WHERE SessionId = @id"

                Using cmd As New SQLiteCommand(sql, connection)
                    cmd.Parameters.AddWithValue("@id", sessionId.Value)

                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        If reader.Read() Then
                            Dim sessionName As String = If(reader.IsDBNull(0), "", reader.GetString(0))
                            Dim equipmentName As String = If(reader.IsDBNull(3), "", reader.GetString(3))

                            If Not String.IsNullOrEmpty(sessionName) Then
                                writer.WriteLine(padding & ",Session Name:," & sessionName.Replace(",", " "))
                            End If
                            If Not String.IsNullOrEmpty(equipmentName) Then
                                writer.WriteLine(padding & ",Equipment:," & equipmentName.Replace(",", " "))
                            End If
                        End If
                    End Using
                End Using
            End Using
        Catch
            ' Silently ignore - not critical
        End Try
    End Sub

    ''' <summary>
    ''' Ensure analytics report is available (calculate if needed)
    ''' </summary>
    Private Sub EnsureAnalyticsReportForExport()
        ' Keeps an existing report that already has step data; otherwise rebuilds it from the
        ' database for the selected session, and on any failure or missing input leaves
        ' _currentAnalyticsReport as it was.
        Dim myReport As OvenAnalyticsReport = _currentAnalyticsReport

        ' A report that exists but has no step data is treated like a missing one and
        ' recalculated.
        If myReport IsNot Nothing AndAlso myReport.HasProfileStepData Then Return

        If Not String.IsNullOrEmpty(_databasePath) Then
            Dim item As Object = lstSessions.SelectedItem
            If TypeOf item Is SessionListItem Then
                Dim sessionItem As SessionListItem = CType(item, SessionListItem)
                ' Rebuilding requires a positive SessionId and the item's HasData flag; otherwise
                ' nothing is computed.
                If sessionItem.SessionId > 0 AndAlso sessionItem.HasData Then
                    Try
                        Dim dbMgr As New DatabaseManager(_databasePath)
                        ' Trend sessions read their samples as "Chart" data and all others as
                        ' "DataLog" data.
                        Dim sessionType As String = If(sessionItem.IsTrendSession, "Chart", "DataLog")

                        Dim zoneParameterMaps As List(Of ZoneParameterMap) = dbMgr.BuildZoneParameterMaps(sessionItem.SessionId, _seriesNameMapper)

                        ' With no zone maps, or with zone maps but no data points, no calculation
                        ' runs and the older report, if any, stays in place.
                        If zoneParameterMaps.Count > 0 Then
                            Dim sessionInfo As SessionInfoForAnalytics = dbMgr.GetSessionInfoForAnalytics(sessionItem.SessionId)
                            Dim dataPoints As List(Of AnalyticsDataPoint) = dbMgr.GetSessionDataForAnalytics(sessionItem.SessionId, sessionType)

                            If dataPoints.Count > 0 Then
                                ' The config is created once and reused, so settings made
                                ' elsewhere on it carry into this calculation.
                                If _analyticsConfig Is Nothing Then
                                    _analyticsConfig = New AnalyticsConfig()
                                End If

                                ' Forces Fahrenheit on the shared config before each
                                ' recalculation; the step table falls back to
                                ' report.TemperatureUnit when a zone has no other unit.
                                _analyticsConfig.TemperatureUnit = "°F"

                                Dim calculator As New OvenAnalyticsCalculator(_analyticsConfig)
                                _currentAnalyticsReport = calculator.Calculate(dataPoints, zoneParameterMaps, sessionInfo)
                            End If
                        End If
                    Catch
                        ' Analytics not available - continue without step data
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Write step data from analytics report
    ''' </summary>
    Private Sub WriteStepDataFromAnalytics(writer As StreamWriter, padding As String)
        ' Writes the step data section: a heading, a legend, one CSV row per step and zone with
        ' tolerance checks on Soak steps, then an overall PASS/FAIL line when at least one band
        ' was applied; it returns silently when there is no report or no step data.
        Dim report As OvenAnalyticsReport = _currentAnalyticsReport
        If report Is Nothing OrElse Not report.HasProfileStepData Then Return

        ' Build a dictionary of zone names to their units for easy lookup
        Dim zoneUnits As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ' Unit loading is optional, so a failure just leaves zoneUnits partly filled or empty, and
        ' labels fall back through GetZoneNameWithUnits.
        Try
            LoadZoneUnits(report, zoneUnits)
        Catch
            ' Ignore any loading errors
        End Try

        ' Get zone-specific SP bands based on zone order (primary or secondary SP table)
        Dim stepSpHighByZone As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)
        Dim stepSpLowByZone As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)

        ' Bands are assigned in the order of report.ZoneReports, counting only zones with SP data:
        ' the first such zone gets the primary band, the second gets the secondary band, and any
        ' later zone gets none, so its Soak rows carry N/A tolerance and a blank Status.
        Try
            If _setupInfo IsNot Nothing Then
                Dim zoneCount As Integer = 0
                For Each zoneReport As ZoneAnalyticsReport In report.ZoneReports
                    If zoneReport.HasSPData Then
                        If zoneCount = 0 Then
                            ' Primary SP table
                            stepSpHighByZone(zoneReport.ZoneName) = CDbl(_setupInfo.BandHigh)
                            stepSpLowByZone(zoneReport.ZoneName) = CDbl(_setupInfo.BandLow)
                        ElseIf zoneCount = 1 Then
                            ' Secondary SP table
                            stepSpHighByZone(zoneReport.ZoneName) = CDbl(_setupInfo.BandHigh2)
                            stepSpLowByZone(zoneReport.ZoneName) = CDbl(_setupInfo.BandLow2)
                        End If
                        ' The counter rises only for zones with SP data, so a zone without
                        ' setpoints ahead of them does not use up the primary slot.
                        zoneCount += 1
                    End If
                Next
            End If
        Catch ex As Exception
            ' Ignore any SP loading errors
        End Try

        ' Write blank lines before Step Data section
        For i = 1 To 3
            ' Header and legend lines get the padding prefix, but the table header and data rows
            ' below are written without it, so the table starts at the first column.
            writer.WriteLine(padding & " ")
        Next

        ' Step Data Section Header
        writer.WriteLine(padding & _exportPV1Title.Replace(",", " ") & " Step Data")

        ' Section explanation lines (like analytics report page 6)
        Dim analysisInfo() As String = {
            "SP = Setpoint",
            "PV = Process Value",
            "ERR = PV - Current SP",
            "TOL = Tolerance Band (Low/High) from controller setup",
            "Duration = Step time (minutes)",
            "n = number of data points",
            "STD = Standard Deviation",
            "Status = PASS if PV stays within tolerance band during soak",
            "(Statistics derived from analytics report)"
        }
        For Each info As String In analysisInfo
            writer.WriteLine(padding & info)
        Next

        ' Blank line before table
        writer.WriteLine(padding & " ")

        ' Merged table: Step Info + Temperature (PV) + Error (PV-SP) + Heating %
        writer.WriteLine("Step,Type,Duration(min),Zone,SP Avg,TOL LOW,TOL HIGH,PV MIN,PV MAX,PV Avg,PV StdDev,PV Range,ERR MIN,ERR MAX,ERR Avg,ERR StdDev,Rate/min,Heat %,Cool %,n,Status")

        ' allWithinBand stays True until a single Soak zone fails; hasSPData records whether any
        ' band was applied, and the summary line is written only when it is True.
        Dim allWithinBand As Boolean = True
        Dim hasSPData As Boolean = False

        For Each stepReport As ProfileStepReport In report.StepReports
            ' Steps with zone data give one row per zone, while steps without it give one row of
            ' N/A placeholders.
            If stepReport.ZoneReports.Count > 0 Then
                Dim isFirstZone As Boolean = True
                For Each zr As StepZoneReport In stepReport.ZoneReports
                    ' Get unit for this zone (try with display units first, then original name, then parameter units)
                    Dim zoneDisplayName As String = GetZoneNameWithUnits(zr.ZoneName, zoneUnits, report.TemperatureUnit)
                    Dim stepNum As String = ""
                    Dim stepTypeName As String = ""
                    Dim dur As String = ""

                    ' Step number, type and duration are filled only on the first zone row of a
                    ' step; the later zone rows of the same step leave those cells empty.
                    If isFirstZone Then
                        stepNum = stepReport.StepNumber.ToString()
                        stepTypeName = stepReport.StepTypeName.Replace(",", " ")
                        dur = stepReport.Duration.TotalMinutes.ToString("F2")
                        isFirstZone = False
                    End If

                    ' SP Avg column - use actual value from data
                    Dim spAvgStr As String = If(zr.HasSPData, zr.SPAvg.ToString("F2"), "N/A")

                    ' TOL LOW/HIGH columns - tolerance band for Soak steps
                    Dim tolLowStr As String = "N/A"
                    Dim tolHighStr As String = "N/A"
                    ' Double.MinValue and MaxValue act as a "no band" sentinel: zoneSpLow leaves
                    ' MinValue only when a band is applied, which is what the Status check below
                    ' tests.
                    Dim zoneSpLow As Double = Double.MinValue
                    Dim zoneSpHigh As Double = Double.MaxValue
                    ' Tolerance band check applies to Soak steps
                    Dim isToleranceCheckStep As Boolean = (stepReport.StepType = ProfileStepType.Soak)

                    ' Get tolerance band values for Soak steps
                    If isToleranceCheckStep AndAlso zr.HasSPData AndAlso stepSpHighByZone.ContainsKey(zr.ZoneName) AndAlso stepSpLowByZone.ContainsKey(zr.ZoneName) Then
                        ' SP is the setpoint - tolerance is band around it
                        zoneSpLow = zr.SPAvg - Math.Abs(stepSpLowByZone(zr.ZoneName))
                        ' Band offsets are applied as magnitudes around the step's average
                        ' setpoint, so the sign stored in setup does not matter; with SPAvg 350,
                        ' BandLow -5 and BandHigh 5, the band becomes 345.0 to 355.0.
                        zoneSpHigh = zr.SPAvg + Math.Abs(stepSpHighByZone(zr.ZoneName))
                        tolLowStr = zoneSpLow.ToString("F1")
                        tolHighStr = zoneSpHigh.ToString("F1")
                        hasSPData = True
                    End If

                    ' PV MIN/MAX - For ramp use actual start/end values, for soak use the lowest and highest readings
                    ' This ensures ramp steps show the true temperature range being traversed
                    Dim pvMinVal As Double
                    Dim pvMaxVal As Double
                    ' Ramp steps take PV MIN/MAX from the start and end values in either order, so
                    ' a ramp from 400 down to 300 shows 300 and 400; other steps take the lowest
                    ' and highest readings in the step, so readings of 345 to 357 give 345 and 357.
                    If stepReport.StepType = ProfileStepType.RampTime Then
                        ' For ramps, use actual start and end values from the ramp
                        ' Note: StartValue could be > or < EndValue depending on ramp direction
                        pvMinVal = Math.Min(zr.StartValue, zr.EndValue)
                        pvMaxVal = Math.Max(zr.StartValue, zr.EndValue)
                    Else
                        ' For soaks, use the lowest and highest readings in the step
                        pvMinVal = zr.PVMin
                        pvMaxVal = zr.PVMax
                    End If
                    Dim pvMinStr As String = pvMinVal.ToString("F2")
                    Dim pvMaxStr As String = pvMaxVal.ToString("F2")

                    ' Status column - FAIL if PV exceeds tolerance band during soak
                    Dim zoneStatus As String = ""
                    ' With the band of 345 to 355 and PV 345 to 357, the maximum is above the
                    ' band, so the MAX cell becomes **357.00**, Status is FAIL and the overall
                    ' summary turns to FAIL; a value exactly on a band edge still counts as PASS.
                    If isToleranceCheckStep AndAlso zoneSpLow > Double.MinValue Then
                        Dim pvBelowBand As Boolean = pvMinVal < zoneSpLow
                        Dim pvAboveBand As Boolean = pvMaxVal > zoneSpHigh

                        ' Asterisk outliers in MIN/MAX
                        If pvBelowBand Then pvMinStr = "**" & pvMinStr & "**"
                        ' The asterisks are added after numeric formatting, so flagged cells
                        ' become text and cannot be read back as numbers.
                        If pvAboveBand Then pvMaxStr = "**" & pvMaxStr & "**"

                        If pvBelowBand OrElse pvAboveBand Then
                            zoneStatus = "FAIL"
                            allWithinBand = False
                        Else
                            zoneStatus = "PASS"
                        End If
                    End If

                    ' ERR MIN/MAX - derived from error average and maximum deviation
                    Dim errMinStr As String = "N/A"
                    Dim errMaxStr As String = "N/A"
                    Dim errAvgStr As String = "N/A"
                    Dim errStdStr As String = "N/A"
                    ' ERR MIN and MAX are the error average minus and plus MaxDeviation, so an
                    ' average of 0.5 with a deviation of 2 gives -1.500 and 2.500; zones without
                    ' SP data keep N/A in all four error columns.
                    If zr.HasSPData Then
                        errAvgStr = zr.ErrorAvg.ToString("F3")
                        errMinStr = (zr.ErrorAvg - zr.MaxDeviation).ToString("F3")
                        errMaxStr = (zr.ErrorAvg + zr.MaxDeviation).ToString("F3")
                        errStdStr = zr.PVStdDev.ToString("F4")
                    End If

                    ' Data points in step: points per zone × (step_duration / total_duration)
                    Dim numSamples As String = "N/A"
                    ' Estimates the sample count by spreading the report's points evenly over
                    ' zones and time: 1200 points across 2 zones gives 600 per zone, and a
                    ' 30-minute step in a 120-minute session gives 600 × 0.25 = 150.
                    If report.Duration.TotalSeconds > 0 AndAlso report.DataPointCount > 0 Then
                        Dim zoneCount As Integer = Math.Max(report.ZoneReports.Count, 1)
                        Dim pointsPerZone As Double = CDbl(report.DataPointCount) / zoneCount
                        Dim stepFraction As Double = stepReport.Duration.TotalSeconds / report.Duration.TotalSeconds
                        ' CInt rounds to the nearest integer with halves going to even, and an
                        ' estimate of zero leaves the cell as N/A.
                        Dim pointsAtSetpoint As Integer = CInt(pointsPerZone * stepFraction)
                        If pointsAtSetpoint > 0 Then numSamples = pointsAtSetpoint.ToString()
                    End If
                    ' Heat and cool power at or below 0.01 are written as a plain "0" instead of a
                    ' formatted value.
                    writer.WriteLine(stepNum & "," & stepTypeName & "," & dur & "," & zoneDisplayName.Replace(",", " ") & "," & spAvgStr & "," & tolLowStr & "," & tolHighStr & "," & pvMinStr & "," & pvMaxStr & "," & zr.PVAvg.ToString("F2") & "," & zr.PVStdDev.ToString("F4") & "," & zr.PVRange.ToString("F2") & "," & errMinStr & "," & errMaxStr & "," & errAvgStr & "," & errStdStr & "," & zr.RampRate.ToString("F4") & "," & If(zr.AvgHeatPower > 0.01, zr.AvgHeatPower.ToString("F1"), "0") & "," & If(zr.AvgCoolPower > 0.01, zr.AvgCoolPower.ToString("F1"), "0") & "," & numSamples & "," & zoneStatus)
                Next
            Else
                ' No zone data - just write step row with N/A for zone-specific columns
                writer.WriteLine(stepReport.StepNumber.ToString() & "," & stepReport.StepTypeName.Replace(",", " ") & "," & stepReport.Duration.TotalMinutes.ToString("F2") & ",N/A,N/A,N/A,N/A,N/A,N/A,N/A,N/A,N/A,N/A,N/A,N/A,N/A,N/A,N/A,N/A,N/A,")
            End If
        Next

        ' Blank line after table
        writer.WriteLine(padding & " ")

        ' PASS/FAIL summary (only show when SP was available for comparison)
        If hasSPData Then
            ' A FAIL on any one Soak zone row makes the whole summary FAIL.
            If allWithinBand Then
                writer.WriteLine(padding & "Within Tolerance Band: PASS")
            Else
                writer.WriteLine(padding & "Out of Tolerance Band: FAIL")
            End If
        End If

        ' Blank line after Step Data section
        writer.WriteLine(padding & " ")
    End Sub

    ''' <summary>
    ''' Builds the Zone column label: it maps the zone to a display name, then takes a unit from
    ''' zoneUnits by display name, then by raw name, then from parameterUnits by display name, and
    ''' last from the report's temperature unit; for example, "Zone 1" mapped to "Top" with only °F
    ''' available gives "Top (°F)".
    ''' </summary>
    Private Function GetZoneNameWithUnits(zoneName As String, zoneUnits As Dictionary(Of String, String), defaultTempUnit As String) As String
        ' First convert zone name to display name if we have a mapper
        Dim displayName As String = zoneName
        ' The mapping rule matches LoadZoneUnits, so the keys that method stores are the keys
        ' searched here.
        If Me._seriesNameMapper IsNot Nothing Then
            Dim mapped As String = Me._seriesNameMapper.GetDisplayName(zoneName)
            If Not String.IsNullOrEmpty(mapped) AndAlso mapped <> zoneName Then
                displayName = mapped
            End If
        End If

        ' Try to find units for this zone (with display name first, then original name)
        Dim unit As String = ""
        ' zoneUnits ignores case, so differences in letter case between the report and the stored
        ' names still match.
        If zoneUnits.ContainsKey(displayName) Then
            unit = zoneUnits(displayName)
        ElseIf zoneUnits.ContainsKey(zoneName) Then
            unit = zoneUnits(zoneName)
        ElseIf parameterUnits.ContainsKey(displayName) Then
            ' Try parameter units dictionary (populated from SessionParameterConfig)
            unit = parameterUnits(displayName)
        ElseIf Not String.IsNullOrEmpty(defaultTempUnit) Then
            ' The report's unit is used only when every lookup above misses; if it is empty too,
            ' the name is returned with no parentheses.
            unit = defaultTempUnit
        End If

        ' Add units to zone name if available
        If Not String.IsNullOrEmpty(unit) Then
            ' The unit is added in parentheses after a space, and the caller later replaces any
            ' comma in the result with a space.
            Return displayName & " (" & unit & ")"
        Else
            Return displayName
        End If
    End Function

    ''' <summary>
    ''' Fills zoneUnits keyed by display name, first from parameterUnits and then from
    ''' SessionParameterConfig, without replacing entries already present; the database step runs
    ''' only when there are fewer entries than zone reports.
    ''' </summary>
    Private Sub LoadZoneUnits(report As OvenAnalyticsReport, zoneUnits As Dictionary(Of String, String))
        ' First try to get units from parameterUnits (which are already loaded from SessionParameterConfig)
        For Each zoneReport In report.ZoneReports
            ' Applies the same display-name mapping as GetZoneNameWithUnits, so both methods look
            ' up the same keys.
            Dim displayName As String = zoneReport.ZoneName
            If Me._seriesNameMapper IsNot Nothing Then
                Dim mapped As String = Me._seriesNameMapper.GetDisplayName(zoneReport.ZoneName)
                If Not String.IsNullOrEmpty(mapped) AndAlso mapped <> zoneReport.ZoneName Then
                    displayName = mapped
                End If
            End If

            ' Check if parameterUnits has units for this zone
            If parameterUnits.ContainsKey(displayName) Then
                ' Entries from parameterUnits take priority, because the database rows below never
                ' replace an existing key.
                zoneUnits(displayName) = parameterUnits(displayName)
            End If
        Next

        ' If we didn't get all units, try to get from database
        If zoneUnits.Count < report.ZoneReports.Count AndAlso Not String.IsNullOrEmpty(_connectionString) Then
            ' The count test compares total entries to zones, so database rows for zones outside
            ' the report also count toward the total.
            Try
                Dim sessionId As Integer? = Nothing
                If Me.lstSessions IsNot Nothing AndAlso lstSessions.SelectedIndex > 0 AndAlso TypeOf lstSessions.SelectedItem Is SessionListItem Then
                    sessionId = CType(lstSessions.SelectedItem, SessionListItem).SessionId
                End If
                ' Return here leaves the whole method when no usable session is selected, keeping
                ' whatever the first pass found.
                If Not sessionId.HasValue Then Return

                Using connection As New SQLiteConnection(_connectionString)
                    connection.Open()

                    ' Rows are limited to zone parameters, meaning an internal name starting with
                    ' "Zone " or the Zone category, and to those with a non-empty unit.
                    Dim sql As String = "
                        SELECT pd.InternalName, spc.DisplayName, spc.Units
                        FROM SessionParameterConfig spc
                        INNER JOIN ParameterDefinitions pd ON spc.ParameterId = pd.ParameterId
                        WHERE spc.SessionId = @sessionId
                          AND spc.Units IS NOT NULL AND spc.Units <> ''
                          AND (pd.InternalName LIKE 'Zone %' OR pd.Category = 'Zone')"

                    Using cmd As New SQLiteCommand(sql, connection)
                        cmd.Parameters.AddWithValue("@sessionId", sessionId.Value)

                        Using reader As SQLiteDataReader = cmd.ExecuteReader()
                            While reader.Read()
                                Dim displayName As String = If(reader.IsDBNull(1), "", reader.GetString(1))
                                Dim units As String = If(reader.IsDBNull(2), "", reader.GetString(2))

                                ' Use display name as key (what we'll look up later)
                                If Not String.IsNullOrEmpty(displayName) AndAlso Not String.IsNullOrEmpty(units) Then
                                    ' When several rows share a display name, the first row read
                                    ' keeps its unit.
                                    If Not zoneUnits.ContainsKey(displayName) Then
                                        zoneUnits(displayName) = units
                                    End If
                                End If
                            End While
                        End Using
                    End Using
                End Using
            Catch
                ' Ignore database errors
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Write completed timer events logged by the profile runner
    ''' </summary>
    Private Sub WriteCompletedTimers(writer As StreamWriter, padding As String)
        ' Collects timer-completed text events for the selected session in timestamp order and
        ' writes them as single-cell rows under a heading; if none are found or the query fails,
        ' the whole section, heading included, is left out.
        Dim completedTimers As New List(Of String)

        Try
            Dim sessionId As Integer? = Nothing
            If Me.lstSessions IsNot Nothing AndAlso lstSessions.SelectedIndex > 0 AndAlso TypeOf lstSessions.SelectedItem Is SessionListItem Then
                sessionId = CType(lstSessions.SelectedItem, SessionListItem).SessionId
            End If
            If sessionId.HasValue AndAlso Not String.IsNullOrEmpty(_connectionString) Then
                Using connection As New SQLiteConnection(_connectionString)
                    connection.Open()
                    ' The LIKE filter finds rows containing the phrase anywhere, and the checks
                    ' below decide which of those are kept and how they are trimmed.
                    Dim sql As String = "
                        SELECT t.TextValue
                        FROM TimeSeriesData t
                        WHERE t.SessionId = @sessionId
                          AND t.TextValue IS NOT NULL
                          AND t.TextValue LIKE '%Timer Completed:%'
                        ORDER BY t.Timestamp"

                    Using cmd As New SQLiteCommand(sql, connection)
                        cmd.Parameters.AddWithValue("@sessionId", sessionId.Value)

                        Using reader As SQLiteDataReader = cmd.ExecuteReader()
                            While reader.Read()
                                Try
                                    Dim textValue As String = reader.GetString(0).Trim()
                                    ' Text containing "Soak Timer Completed:" is cut to start at
                                    ' that phrase; other text is kept only when it starts with
                                    ' "Timer Completed:", so rows with the generic phrase in the
                                    ' middle are dropped.
                                    If textValue.Contains("Soak Timer Completed:") Then
                                        ' Strip everything before the timer text (e.g. "Soak Timer Completed: ...")
                                        Dim startIdx As Integer = textValue.IndexOf("Soak Timer Completed:")
                                        completedTimers.Add(textValue.Substring(startIdx))
                                    ElseIf textValue.StartsWith("Timer Completed:") Then
                                        completedTimers.Add(textValue)
                                    End If
                                Catch
                                    ' Skip any malformed rows
                                End Try
                            End While
                        End Using
                    End Using
                End Using
            End If
        Catch
            ' Ignore any errors - completed timers section will be omitted
        End Try

        ' Timers are gathered before any write, so a query error midway still writes the rows
        ' collected up to that point.
        If completedTimers.Count > 0 Then
            writer.WriteLine(padding & "Completed Gauranteed Soak Timers")
            For Each timerInfo In completedTimers
                ' Commas become spaces so each event stays in one CSV cell.
                writer.WriteLine(padding & timerInfo.Replace(",", " "))
            Next
            writer.WriteLine(padding & " ")
        End If
    End Sub

    ''' <summary>
    ''' Returns the selected session's equipment name, or an empty string when nothing usable is
    ''' selected, the connection string is empty, the value is NULL or the query fails.
    ''' </summary>
    Private Function GetSelectedSessionEquipmentName() As String
        Try
            Dim sessionId As Integer? = Nothing
            If Me.lstSessions IsNot Nothing AndAlso lstSessions.SelectedIndex > 0 AndAlso TypeOf lstSessions.SelectedItem Is SessionListItem Then
                sessionId = CType(lstSessions.SelectedItem, SessionListItem).SessionId
            End If
            If Not sessionId.HasValue OrElse String.IsNullOrEmpty(_connectionString) Then Return ""

            Using connection As New SQLiteConnection(_connectionString)
                connection.Open()
                Using cmd As New SQLiteCommand("SELECT EquipmentName FROM LoggingSessions WHERE SessionId = @id", connection)
                    cmd.Parameters.AddWithValue("@id", sessionId.Value)
                    Dim result = cmd.ExecuteScalar()
                    If result IsNot Nothing AndAlso result IsNot DBNull.Value Then
                        Return result.ToString()
                    End If
                End Using
            End Using
        Catch
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Write aggregate statistics (Min, Max, Avg, StdDev) for graphed parameters
    ''' </summary>
    Private Sub WriteParameterStatistics(writer As StreamWriter, padding As String, checkedSeries As List(Of String))
        ' Writes a Min/Max/Avg/Std/n table for the checked analog series that have loaded data,
        ' taking Min, Max, Avg and n from SessionStatistics when a row matches and from the loaded
        ' points otherwise.
        Dim sessionId As Integer? = Nothing
        Try
            If Me.lstSessions IsNot Nothing AndAlso lstSessions.SelectedIndex > 0 AndAlso TypeOf lstSessions.SelectedItem Is SessionListItem Then
                sessionId = CType(lstSessions.SelectedItem, SessionListItem).SessionId
            End If
        Catch
        End Try

        ' Load pre-calculated SessionStatistics from database
        Dim dbStats As Dictionary(Of String, SessionStatRow) = Nothing
        ' dbStats stays Nothing without a session or connection string, and every series then uses
        ' the loaded data.
        If sessionId.HasValue AndAlso Not String.IsNullOrEmpty(_connectionString) Then
            dbStats = LoadSessionStatisticsFromDatabase(sessionId.Value)
        End If

        ' Filter out digital series for statistics display
        Dim analogSeries = checkedSeries.Where(Function(s) Not digitalParameters.Contains(s) AndAlso currentData.ContainsKey(s) AndAlso currentData(s).Count > 0).ToList()

        ' The section is skipped only when there are no analog series with data and also no
        ' database statistics.
        If analogSeries.Count = 0 AndAlso (dbStats Is Nothing OrElse dbStats.Count = 0) Then Return

        ' Write blank lines before Parameter Statistics section
        For i = 1 To 3
            writer.WriteLine(padding & " ")
        Next

        ' Parameter Statistics Section Header
        writer.WriteLine(padding & "Parameter Statistics")

        ' Section explanation lines (like analytics report page 6)
        writer.WriteLine(padding & "MIN = Minimum Value")
        writer.WriteLine(padding & "MAX = Maximum Value")
        writer.WriteLine(padding & "AVG = Average Value")
        writer.WriteLine(padding & "STD = Standard Deviation")
        writer.WriteLine(padding & "n = number of data points")

        ' Blank line before table
        writer.WriteLine(padding & " ")

        ' Write column headers (n = count, like analytics report page 6)
        writer.WriteLine("Parameter,Units,MIN,MAX,AVG,STD,n")

        For Each seriesName In analogSeries
            Dim paramMin As Double = 0.0
            Dim paramMax As Double = 0.0
            Dim paramAvg As Double = 0.0
            Dim paramStd As Double = 0.0
            Dim pointCount As Integer = 0
            ' Units come only from parameterUnits by series name; a missing entry leaves the cell
            ' empty.
            Dim units As String = If(parameterUnits.ContainsKey(seriesName), parameterUnits(seriesName), "")

            ' Try to get pre-calculated statistics from database first
            Dim statsFromDb As Boolean = False
            If dbStats IsNot Nothing Then
                ' Map display name to internal name
                Dim internalName As String = seriesName
                ' The internal name is tried first, then the series name itself; both work because
                ' LoadSessionStatisticsFromDatabase stores each row under both names.
                If _displayToInternal.ContainsKey(seriesName) Then
                    internalName = _displayToInternal(seriesName)
                End If

                ' Try both display name and internal name
                Dim stat As SessionStatRow = Nothing
                If dbStats.ContainsKey(internalName) Then
                    stat = dbStats(internalName)
                ElseIf dbStats.ContainsKey(seriesName) Then
                    stat = dbStats(seriesName)
                End If

                ' A matched database row overrides the loaded values for Min, Max, Avg and n, even
                ' when its count is zero, in which case the series row is skipped below.
                If stat IsNot Nothing Then
                    paramMin = stat.MinValue
                    paramMax = stat.MaxValue
                    paramAvg = stat.AvgValue
                    pointCount = stat.DataPointCount
                    statsFromDb = True
                End If
            End If

            ' Fall back to calculating from loaded data if database stats not available
            If Not statsFromDb AndAlso currentData.ContainsKey(seriesName) Then
                ' The fallback computes Min, Max and Avg over all loaded points of the series.
                Dim dataPts = currentData(seriesName)
                Dim values = dataPts.Select(Function(p) p.Value).ToArray()
                pointCount = values.Length

                If pointCount > 0 Then
                    paramMin = values.Min()
                    paramMax = values.Max()
                    paramAvg = values.Average()
                End If
            End If

            ' Calculate standard deviation from loaded data (not stored in SessionStatistics)
            If currentData.ContainsKey(seriesName) Then
                Dim dataPts = currentData(seriesName)
                Dim values = dataPts.Select(Function(p) p.Value).ToArray()
                ' Standard deviation always comes from the loaded points and uses the sample form
                ' (n - 1), so n in the row can come from the database while STD does not; values
                ' 2, 4 and 6 give an average of 4, squared deviations summing to 8, 8 / 2 = 4 and
                ' STD 2, while a single point leaves STD at 0.
                If values.Length > 1 Then
                    Dim avg = values.Average()
                    paramStd = Math.Sqrt(values.Sum(Function(v) (v - avg) ^ 2) / (values.Length - 1))
                End If
            End If

            ' Series with no points are omitted, so the table can have fewer rows than the checked
            ' series.
            If pointCount > 0 Then
                ' Min and Max use two decimals, Avg three and STD four; commas in the name become
                ' spaces, but the units are written as they are.
                writer.WriteLine($"{seriesName.Replace(",", " ")},{units},{paramMin:F2},{paramMax:F2},{paramAvg:F3},{paramStd:F4},{pointCount}")
            End If
        Next

        ' Blank line after Parameter Statistics section
        writer.WriteLine(padding & " ")
    End Sub

    ''' <summary>
    ''' Load pre-calculated statistics from SessionStatistics database table
    ''' </summary>
    Private Function LoadSessionStatisticsFromDatabase(sessionId As Integer) As Dictionary(Of String, SessionStatRow)
        ' Returns statistics keyed, without regard to case, by both internal and display name;
        ' database errors or bad rows give a smaller or empty dictionary, never Nothing, so
        ' callers can test the keys directly.
        Dim result As New Dictionary(Of String, SessionStatRow)(StringComparer.OrdinalIgnoreCase)

        Try
            Using connection As New SQLiteConnection(_connectionString)
                connection.Open()

                ' Rows are those SessionStatisticsManager stores: the internal name with the display
                ' name it resolved from the session's config; sorting by internal name decides which
                ' row keeps a key when two rows would share it.
                Dim sql As String = "
                    SELECT
                        ss.ParameterName,
                        ss.DisplayName,
                        ss.PVMin,
                        ss.PVMax,
                        ss.PVAvg,
                        ss.RecordCount
                    FROM SessionStatistics ss
                    WHERE ss.SessionId = @sessionId
                    ORDER BY ss.ParameterName"

                Using cmd As New SQLiteCommand(sql, connection)
                    cmd.Parameters.AddWithValue("@sessionId", sessionId)

                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            Try
                                Dim internalName As String = reader.GetString(0)
                                ' A NULL display name falls back to the internal name, so the
                                ' second key is then skipped as a duplicate.
                                Dim displayName As String = If(reader.IsDBNull(1), internalName, reader.GetString(1))

                                Dim stat As New SessionStatRow()
                                ' NULL statistics become 0 rather than failing the row, so a NULL
                                ' count produces a row that the statistics writer later omits.
                                stat.MinValue = If(reader.IsDBNull(2), 0.0, reader.GetDouble(2))
                                stat.MaxValue = If(reader.IsDBNull(3), 0.0, reader.GetDouble(3))
                                stat.AvgValue = If(reader.IsDBNull(4), 0.0, reader.GetDouble(4))
                                stat.DataPointCount = If(reader.IsDBNull(5), 0, reader.GetInt32(5))

                                ' Store under internal name as key
                                If Not result.ContainsKey(internalName) Then
                                    ' The first row stored under a key keeps it; a later row with
                                    ' the same internal or display name is not added under that
                                    ' key.
                                    result(internalName) = stat
                                End If

                                ' Also store under display name if different
                                If Not String.Equals(internalName, displayName, StringComparison.OrdinalIgnoreCase) AndAlso
                                   Not result.ContainsKey(displayName) Then
                                    ' The same SessionStatRow instance is stored under both keys.
                                    result(displayName) = stat
                                End If
                            Catch
                                ' Skip any malformed rows
                            End Try
                        End While
                    End Using
                End Using
            End Using
        Catch
            ' Ignore database errors - will fall back to calculation
        End Try

        ' Any rows read before a failure are still returned, so the caller may see part of the
        ' statistics.
        Return result
    End Function

    ' ═══════════════════════════════════════════════════════════════════════
    ' PDF EXPORT AND MOUSE HANDLERS
    ' ═══════════════════════════════════════════════════════════════════════

    Private Sub btnExportPDF_Click(sender As Object, e As EventArgs) Handles btnExportPDF.Click
        ' Shows a save dialog and writes the current chart to the chosen file; cancelling, or
        ' having no chart, does nothing and shows no message, while errors appear in an error box.
        Try
            Using saveDialog As New SaveFileDialog()
                saveDialog.Filter = "PDF Files (*.pdf)|*.pdf"
                ' The default name carries a local timestamp down to the second, so repeated
                ' exports suggest different files.
                saveDialog.FileName = "HistoricalChart_" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ".pdf"
                If saveDialog.ShowDialog() = DialogResult.OK Then
                    If Me.WinChartViewer1.Chart IsNot Nothing Then
                        ' ChartDirector picks the output format from the file extension, which the
                        ' dialog filter sets to .pdf.
                        Me.WinChartViewer1.Chart.makeChart(saveDialog.FileName)
                        MessageBox.Show("Chart saved as PDF!", "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("PDF export error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' On each mouse move over the plot area, shows the track cursor when the pointer is near a
    ''' trend line and otherwise clears the dynamic layer and resets the position label; any
    ''' exception is swallowed so mouse handling never shows an error.
    ''' </summary>
    Private Sub OnMouseMovePlotArea(sender As Object, e As MouseEventArgs) Handles WinChartViewer1.MouseMovePlotArea
        Try
            Dim viewer As WinChartViewer = TryCast(sender, WinChartViewer)
            If viewer Is Nothing OrElse viewer.Chart Is Nothing Then Return
            Dim c As XYChart = TryCast(viewer.Chart, XYChart)
            If c Is Nothing Then Return

            ' Positions are in plot-area pixel coordinates as the viewer reports them, and only
            ' the x position is passed to the cursor drawing.
            Dim mouseX As Integer = viewer.PlotAreaMouseX
            Dim mouseY As Integer = viewer.PlotAreaMouseY

            ' Near a trend line, the label keeps its earlier text and only the cursor layer is
            ' redrawn.
            If IsNearTrendLine(c, mouseX, mouseY) Then
                ' Do NOT update the lblMousePos label
                DrawTrackCursor(c, mouseX)
                viewer.updateDisplay()
            Else
                ' Clear the dynamic layer by resetting it to initial state
                c.initDynamicLayer()
                viewer.updateDisplay()
                ' The prompt text is restored only on this branch, never when the cursor is shown
                ' or an error occurs.
                lblMousePos.Text = "Move mouse over chart..."
            End If
        Catch ex As Exception
            ' Do NOT update the lblMousePos label on error either
        End Try
    End Sub

End Class
