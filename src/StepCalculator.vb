Imports System.Data

''' <summary>
''' Business logic for profile step time calculations.
''' No UI references.
''' </summary>
Public Class StepCalculator

    ''' <summary>
    ''' Lower bound applied to Instant Change and Wait For durations, so a step entered as
    ''' 0:00:10 still takes 60 seconds on the timeline.
    ''' </summary>
    Private Const MIN_CHART_DURATION_SEC As Double = 60.0
    ''' <summary>
    ''' Duration given to a Ramp Rate step when no active loop produces a computed time, for
    ''' example when every active loop's target equals its start value.
    ''' </summary>
    Private Const ZERO_RATE_FALLBACK_SEC As Double = 60.0

    ''' <summary>
    ''' Pre-computed render data for a single step with resolved durations and cumulative time.
    ''' </summary>
    Public Class StepRenderData
        ''' <summary>
        ''' StepIndex is the zero-based row position and StepNumber is the same position plus
        ''' one, so row 0 is shown as step 1.
        ''' </summary>
        Public Property StepIndex As Integer
        Public Property StepNumber As Integer
        Public Property StepType As String
        Public Property DurationSeconds As Double
        ''' <summary>
        ''' ElapsedStartSeconds equals the previous step's ElapsedEndSeconds, and
        ''' ElapsedEndSeconds is this start plus DurationSeconds, so the steps form one unbroken
        ''' timeline.
        ''' </summary>
        Public Property ElapsedStartSeconds As Double
        Public Property ElapsedEndSeconds As Double
        ''' <summary>
        ''' Each setpoint and rate array holds one entry per loop, four in all. StartSP is
        ''' copied from the previous step's EndSP, or from the initial setpoints for the first
        ''' step.
        ''' </summary>
        Public StartSP() As Double = New Double(3) {}
        Public EndSP() As Double = New Double(3) {}
        Public Rates() As Double = New Double(3) {}
        Public Property JumpStep As Integer
        Public Property JumpCount As Integer
        Public Property JumpProfile As Integer
        ''' <summary>
        ''' WaitConditions and WaitValues are filled only for Wait For steps, and
        ''' EndStepBehavior only for End steps. On other steps their entries stay Nothing or
        ''' zero.
        ''' </summary>
        Public WaitConditions() As String = New String(3) {}
        Public WaitValues() As Double = New Double(3) {}
        Public EndStepBehavior() As String = New String(3) {}
        Public GuarSoakEnabled() As Boolean = New Boolean(3) {}
        Public GuarSoakDev() As Double = New Double(3) {}
        ''' <summary>
        ''' There are eight event outputs; each one is True only when its cell reads "On" in any
        ''' letter case.
        ''' </summary>
        Public EventOutputs() As Boolean = New Boolean(7) {}
        ''' <summary>
        ''' Holds per-step messages for bad input, such as a zero rate with a setpoint change or
        ''' a jump to a missing step.
        ''' </summary>
        Public Property Warnings As New List(Of String)

        Public Function ElapsedStartFormatted() As String
            Return FormatTimeSpan(Me.ElapsedStartSeconds)
        End Function

        Public Function DurationFormatted() As String
            Return FormatTimeSpan(Me.DurationSeconds)
        End Function
    End Class

    ''' <summary>
    ''' Detect which loops are active (have any non-zero TargetSP for any step).
    ''' </summary>
    Public Shared Function DetectActiveLoops(profileData As DataTable) As Boolean()
        ' A loop counts as active if any row has a non-zero TargetSP for it. A missing column,
        ' a null cell or an unconvertible value reads as 0, which leaves the loop inactive.
        Dim active(3) As Boolean
        For Each row As DataRow In profileData.Rows
            For loop_idx As Integer = 0 To 3
                Dim spCol = "TargetSP" & (loop_idx + 1).ToString()
                If profileData.Columns.Contains(spCol) AndAlso GetDoubleValue(row, spCol) <> 0 Then
                    active(loop_idx) = True
                End If
            Next
        Next
        Return active
    End Function

    ''' <summary>
    ''' Compute resolved render data for every step in the profile.
    ''' </summary>
    Public Shared Function ComputeAllSteps(profileData As DataTable,
                                            Optional initialSP() As Double = Nothing,
                                            Optional rateIsPerMinute As Boolean = False) As List(Of StepRenderData)

        Dim result As New List(Of StepRenderData)
        ' A null or empty table yields an empty list, which TotalDurationSeconds turns into 0.
        If profileData Is Nothing OrElse profileData.Rows.Count = 0 Then Return result

        ' With no initial setpoints given, every loop starts from 0.
        If initialSP Is Nothing Then initialSP = New Double(3) {}

        ' Active loops are found over the whole table before the walk begins. A loop whose
        ' TargetSP is zero in every row therefore keeps its starting setpoint through every
        ' ramp and instant change.
        Dim activeLoops() As Boolean = DetectActiveLoops(profileData)
        Dim cumulativeElapsed As Double = 0.0
        ' Working on a copy means that carrying setpoints forward never writes into the
        ' caller's initialSP array.
        Dim prevEndSP() As Double = CType(initialSP.Clone(), Double())

        For i As Integer = 0 To profileData.Rows.Count - 1
            Dim row As DataRow = profileData.Rows(i)
            ' StepType is trimmed, but the matching below is exact and case-sensitive, so
            ' "soak" or a blank value falls to Case Else.
            Dim stepType As String = GetStringValue(row, "StepType").Trim()

            Dim srd As New StepRenderData()
            srd.StepIndex = i
            srd.StepNumber = i + 1
            srd.StepType = stepType

            ' Each step starts where the previous step ended, which chains the setpoint curve
            ' from row to row.
            For k As Integer = 0 To 3
                srd.StartSP(k) = prevEndSP(k)
            Next

            ' Populate extended display fields (all step types)
            For li As Integer = 0 To 3
                srd.GuarSoakDev(li) = GetDoubleValue(row, "GuarSoakDev" & (li + 1).ToString())
                Dim gsv As String = GetStringValue(row, "GuarSoakEnab" & (li + 1).ToString())
                srd.GuarSoakEnabled(li) = gsv.Equals("On", StringComparison.OrdinalIgnoreCase)
            Next
            For ei As Integer = 0 To 7
                Dim eov As String = GetStringValue(row, "EventOut" & (ei + 1).ToString())
                srd.EventOutputs(ei) = eov.Equals("On", StringComparison.OrdinalIgnoreCase)
            Next
            For ri As Integer = 0 To 3
                srd.Rates(ri) = GetDoubleValue(row, "Rate" & (ri + 1).ToString())
            Next

            Select Case stepType
                Case "Ramp Time"
                    Dim hours As Integer = GetIntValue(row, "Hours")
                    Dim minutes As Integer = GetIntValue(row, "Minutes")
                    Dim seconds As Integer = GetIntValue(row, "Seconds")
                    ' Hours, minutes and seconds add up in seconds, so 1 h 30 min 15 s gives
                    ' 5415.
                    srd.DurationSeconds = hours * 3600.0 + minutes * 60.0 + seconds
                    For k As Integer = 0 To 3
                        srd.EndSP(k) = GetDoubleValue(row, "TargetSP" & (k + 1).ToString())
                        ' For an inactive loop the end value is the start value, so its zero
                        ' target is ignored.
                        If Not activeLoops(k) Then srd.EndSP(k) = srd.StartSP(k)
                    Next

                Case "Ramp Rate"
                    Dim durationFromRate As Double = 0
                    For k As Integer = 0 To 3
                        srd.EndSP(k) = GetDoubleValue(row, "TargetSP" & (k + 1).ToString())
                        If Not activeLoops(k) Then
                            srd.EndSP(k) = srd.StartSP(k)
                        Else
                            Dim rate As Double = srd.Rates(k)
                            ' The time for each loop is the setpoint change divided by the
                            ' rate. For a change from 25 to 85 at rate 30, that is 60/30×3600
                            ' = 7200 s with hourly rates, or 120 s with per-minute rates.
                            Dim spDelta As Double = Math.Abs(srd.EndSP(k) - srd.StartSP(k))
                            If spDelta > 0 AndAlso rate > 0 Then
                                Dim multiplier As Double = If(rateIsPerMinute, 60.0, 3600.0)
                                Dim loopDuration As Double = spDelta / rate * multiplier
                                ' The slowest active loop sets the step's length, because
                                ' every loop must reach its target.
                                If loopDuration > durationFromRate Then durationFromRate = loopDuration
                            ElseIf spDelta > 0 AndAlso rate = 0 Then
                                srd.Warnings.Add("Loop " & (k + 1).ToString() & ": Rate is 0 with SP change of " & spDelta.ToString("F1"))
                            End If
                        End If
                    Next
                    ' If no loop yielded a time, the step still takes 60 seconds, so it shows
                    ' on the timeline.
                    If durationFromRate = 0 Then durationFromRate = ZERO_RATE_FALLBACK_SEC
                    srd.DurationSeconds = durationFromRate

                Case "Soak"
                    Dim hours As Integer = GetIntValue(row, "Hours")
                    Dim minutes As Integer = GetIntValue(row, "Minutes")
                    Dim seconds As Integer = GetIntValue(row, "Seconds")
                    ' A Soak holds every loop at its start value for the entered time.
                    srd.DurationSeconds = hours * 3600.0 + minutes * 60.0 + seconds
                    For k As Integer = 0 To 3
                        srd.EndSP(k) = srd.StartSP(k)
                    Next

                Case "Instant Change"
                    ' Instant Change reads its time from the InstHR, InstMIN and InstSEC
                    ' columns rather than Hours, Minutes and Seconds.
                    Dim hours As Integer = GetIntValue(row, "InstHR")
                    Dim minutes As Integer = GetIntValue(row, "InstMIN")
                    Dim seconds As Integer = GetIntValue(row, "InstSEC")
                    srd.DurationSeconds = hours * 3600.0 + minutes * 60.0 + seconds
                    If srd.DurationSeconds < MIN_CHART_DURATION_SEC Then srd.DurationSeconds = MIN_CHART_DURATION_SEC
                    For k As Integer = 0 To 3
                        srd.EndSP(k) = GetDoubleValue(row, "TargetSP" & (k + 1).ToString())
                        If Not activeLoops(k) Then srd.EndSP(k) = srd.StartSP(k)
                    Next

                Case "Jump"
                    srd.JumpStep = GetIntValue(row, "JumpStep")
                    srd.JumpCount = GetIntValue(row, "JumpCount")
                    srd.JumpProfile = GetIntValue(row, "JumpProfile")
                    ' A Jump takes no time, and the timeline follows row order, so the steps
                    ' it repeats are not added again to the elapsed time.
                    srd.DurationSeconds = 0
                    For k As Integer = 0 To 3
                        srd.EndSP(k) = srd.StartSP(k)
                    Next
                    ' JumpStep is one-based, so any value of 0 or below, or above the row
                    ' count, gets a warning. JumpCount and JumpProfile are only stored.
                    If srd.JumpStep < 1 OrElse srd.JumpStep > profileData.Rows.Count Then
                        srd.Warnings.Add("Jump target step " & srd.JumpStep.ToString() & " does not exist")
                    End If

                Case "Wait For"
                    Dim hours As Integer = GetIntValue(row, "Hours")
                    Dim minutes As Integer = GetIntValue(row, "Minutes")
                    Dim seconds As Integer = GetIntValue(row, "Seconds")
                    srd.DurationSeconds = hours * 3600.0 + minutes * 60.0 + seconds
                    ' The entered time is raised to at least 60 seconds, while the wait
                    ' condition and value for each loop are only recorded.
                    If srd.DurationSeconds < MIN_CHART_DURATION_SEC Then srd.DurationSeconds = MIN_CHART_DURATION_SEC
                    For k As Integer = 0 To 3
                        srd.WaitConditions(k) = GetStringValue(row, "WaitCond" & (k + 1).ToString())
                        srd.WaitValues(k) = GetDoubleValue(row, "WaitValue" & (k + 1).ToString())
                    Next
                    For k As Integer = 0 To 3
                        srd.EndSP(k) = srd.StartSP(k)
                    Next

                Case "End"
                    ' End takes no time and holds the setpoints; its per-loop EndStep values
                    ' are kept only for display.
                    srd.DurationSeconds = 0
                    For k As Integer = 0 To 3
                        srd.EndStepBehavior(k) = GetStringValue(row, "EndStep" & (k + 1).ToString())
                    Next
                    For k As Integer = 0 To 3
                        srd.EndSP(k) = srd.StartSP(k)
                    Next

                Case "Autostart"
                    srd.DurationSeconds = 0
                    For k As Integer = 0 To 3
                        srd.EndSP(k) = srd.StartSP(k)
                    Next

                ' An unrecognised type takes no time, holds the setpoints and is flagged, so
                ' later steps keep their setpoints and timing.
                Case Else
                    srd.DurationSeconds = 0
                    For k As Integer = 0 To 3
                        srd.EndSP(k) = srd.StartSP(k)
                    Next
                    srd.Warnings.Add("Unknown step type: " & stepType)
            End Select

            ' The running total moves forward by this step's duration before the next row is
            ' read.
            srd.ElapsedStartSeconds = cumulativeElapsed
            srd.ElapsedEndSeconds = cumulativeElapsed + srd.DurationSeconds
            cumulativeElapsed = srd.ElapsedEndSeconds

            ' This step's end setpoints are carried forward to become the next step's StartSP.
            For k As Integer = 0 To 3
                prevEndSP(k) = srd.EndSP(k)
            Next

            result.Add(srd)
        Next

        Return result
    End Function

    ''' <summary>
    ''' Total elapsed duration in seconds.
    ''' </summary>
    Public Shared Function TotalDurationSeconds(stepData As List(Of StepRenderData)) As Double
        ' The last step's end equals the sum of all durations, since each end adds one
        ' duration to the previous end.
        If stepData Is Nothing OrElse stepData.Count = 0 Then Return 0
        Return stepData(stepData.Count - 1).ElapsedEndSeconds
    End Function

    ''' <summary>
    ''' Format elapsed seconds as H:MM:SS.
    ''' </summary>
    Public Shared Function FormatTimeSpan(totalSeconds As Double) As String
        ' Negative input shows as 0:00:00. Rounding uses Math.Round's default
        ' round-half-to-even, so 0.5 s becomes 0 and 1.5 s becomes 2.
        If totalSeconds < 0 Then totalSeconds = 0
        Dim ts = System.TimeSpan.FromSeconds(Math.Round(totalSeconds))
        ' Hours come from TotalHours rather than Hours, so they do not wrap at a day: 90061 s
        ' formats as 25:01:01.
        Dim hours As Integer = CInt(Math.Floor(ts.TotalHours))
        Return String.Format("{0}:{1:D2}:{2:D2}", hours, ts.Minutes, ts.Seconds)
    End Function

    ''' <summary>
    ''' Returns 0 when the column is missing, the cell is null, or the conversion throws, for
    ''' example on text such as "abc".
    ''' </summary>
    Public Shared Function GetDoubleValue(row As DataRow, colName As String) As Double
        Try
            If row.Table.Columns.Contains(colName) AndAlso Not row.IsNull(colName) Then
                Return Convert.ToDouble(row(colName))
            End If
        Catch
        End Try
        Return 0.0
    End Function

    Public Shared Function GetIntValue(row As DataRow, colName As String) As Integer
        Try
            If row.Table.Columns.Contains(colName) AndAlso Not row.IsNull(colName) Then
                ' A missing or null value, or one that cannot convert, gives 0. For Hours,
                ' Minutes and Seconds, that 0 drops out of the duration sum.
                Return Convert.ToInt32(row(colName))
            End If
        Catch
        End Try
        Return 0
    End Function

    Public Shared Function GetStringValue(row As DataRow, colName As String) As String
        Try
            If row.Table.Columns.Contains(colName) AndAlso Not row.IsNull(colName) Then
                ' A missing or null cell gives an empty string. A blank StepType therefore
                ' reaches Case Else and produces the warning "Unknown step type: " with
                ' nothing after it.
                Return row(colName).ToString()
            End If
        Catch
        End Try
        Return ""
    End Function

End Class
