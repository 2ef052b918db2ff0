''' <summary>
''' Structural and logic validation for ProfileView programs.
''' </summary>
Public Class ProfileValidator

    ''' <summary>
    ''' Warnings flag doubtful steps, and errors flag a profile that cannot run as written.
    ''' </summary>
    Public Enum ValidationSeverity
        Warning
        [Error]
    End Enum

    ''' <summary>
    ''' Results that concern the whole profile keep StepIndex -1 and StepNumber 0. These are the
    ''' no-steps, End-step and loop results.
    ''' </summary>
    Public Class ValidationResult
        Public Property StepIndex As Integer = -1
        Public Property StepNumber As Integer = 0
        Public Property Severity As ValidationSeverity
        Public Property Message As String
        Public Property Category As String ' "Structure", "End", "Jump", "Rate"
    End Class

    ''' <summary>
    ''' At 0 or below, the upper ramp-rate check in ValidateRampRate is skipped entirely.
    ''' </summary>
    Public Property MaxRealisticRampRate As Double = 0.0

    ''' <summary>
    ''' Runs all structural + logic validations on a DataTable.
    ''' </summary>
    Public Function Validate(profileData As DataTable) As List(Of ValidationResult)
        Dim results As New List(Of ValidationResult)

        ' An empty or missing table gives one Structure error and returns at once, skipping every
        ' other check.
        If profileData Is Nothing OrElse profileData.Rows.Count = 0 Then
            results.Add(New ValidationResult With {
                .Severity = ValidationSeverity.Error,
                .Message = "Profile contains no steps.",
                .Category = "Structure"
            })
            Return results
        End If

        ' The rate checks index this array 0 to 3, so it must hold at least four entries, one per
        ' loop.
        Dim activeLoops() As Boolean = StepCalculator.DetectActiveLoops(profileData)

        Dim hasEnd As Boolean = False
        ' After the loop this holds the trimmed type of the final row, used to check whether End
        ' comes last.
        Dim lastStepType As String = ""

        For i As Integer = 0 To profileData.Rows.Count - 1
            Dim row As DataRow = profileData.Rows(i)
            ' Matching is exact and case-sensitive after trimming, so an unrecognised type falls
            ' through every Case with no check.
            Dim stepType As String = StepCalculator.GetStringValue(row, "StepType").Trim()
            Dim stepNum As Integer = i + 1
            lastStepType = stepType

            Select Case stepType
                Case "Ramp Rate"
                    ValidateRampRate(row, i, stepNum, activeLoops, results)

                Case "Ramp Time", "Instant Change"
                    ValidateTargetSP(row, i, stepNum, activeLoops, stepType, results)

                Case "Jump"
                    ' The row count is passed so the jump target can be range-checked against 1 to
                    ' that count.
                    ValidateJump(row, i, stepNum, profileData.Rows.Count, results)

                Case "End"
                    hasEnd = True

                Case "Soak"
                    ' No checks needed for Soak steps

                Case "Wait For"
                    ' No checks needed for Wait For steps
            End Select
        Next

        ' End-step termination paths
        If Not hasEnd Then
            results.Add(New ValidationResult With {
                .Severity = ValidationSeverity.Error,
                .Message = "Profile has no End step — no termination path.",
                .Category = "End"
            })
        End If

        ' Only a profile that has an End step gets this warning: types Ramp Time, End, Soak give
        ' hasEnd True and last type "Soak". A profile with no End step gets only the error above.
        If lastStepType <> "End" Then
            If hasEnd Then
                results.Add(New ValidationResult With {
                    .Severity = ValidationSeverity.Warning,
                    .Message = "End step is not the last step in the profile.",
                    .Category = "End"
                })
            End If
        End If

        ' The jump walk runs even when earlier checks found errors.
        ValidateJumpLoops(profileData, results)

        Return results
    End Function

    ''' <summary>
    ''' Returns True if any warnings or errors were found (quick check).
    ''' </summary>
    Public Function HasIssues(profileData As DataTable) As Boolean
        ' Runs the full validation each call, and warnings count as issues as well as errors.
        Return Validate(profileData).Count > 0
    End Function

    ''' <summary>
    ''' Filters validation results to a specific step index for tooltip display.
    ''' </summary>
    Public Function GetStepWarnings(allResults As List(Of ValidationResult), stepIndex As Integer) As List(Of ValidationResult)
        ' Profile-wide results carry StepIndex -1, so they never match a row index of 0 or more
        ' here.
        Return allResults.FindAll(Function(r) r.StepIndex = stepIndex)
    End Function

#Region "Private validators"

    ''' <summary>
    ''' Each active loop is checked separately, and inactive loops are skipped whatever their
    ''' values.
    ''' </summary>
    Private Sub ValidateRampRate(row As DataRow, stepIdx As Integer, stepNum As Integer, activeLoops() As Boolean, results As List(Of ValidationResult))
        For loopIndex As Integer = 0 To 3
            If Not activeLoops(loopIndex) Then Continue For

            Dim rate As Double = StepCalculator.GetDoubleValue(row, "Rate" & (loopIndex + 1).ToString)
            Dim targetSP As Double = StepCalculator.GetDoubleValue(row, "TargetSP" & (loopIndex + 1).ToString)

            ' Rate 0 with target 25 warns, while rate 0 with target 0 passes silently.
            If rate = 0 AndAlso targetSP <> 0 Then
                results.Add(New ValidationResult With {
                    .StepIndex = stepIdx,
                    .StepNumber = stepNum,
                    .Severity = ValidationSeverity.Warning,
                    .Message = "Step " & stepNum.ToString & ", Loop " & (loopIndex + 1).ToString & ": Ramp Rate is 0 — infinite duration.",
                    .Category = "Rate"
                })
            End If

            ' With MaxRealisticRampRate 10, a rate of 12.5 gives "Ramp Rate 12.5 exceeds realistic
            ' threshold 10.0."
            If MaxRealisticRampRate > 0 AndAlso rate > MaxRealisticRampRate Then
                results.Add(New ValidationResult With {
                    .StepIndex = stepIdx,
                    .StepNumber = stepNum,
                    .Severity = ValidationSeverity.Warning,
                    .Message = "Step " & stepNum.ToString & ", Loop " & (loopIndex + 1).ToString & ": Ramp Rate " & rate.ToString("F1") & " exceeds realistic threshold " & MaxRealisticRampRate.ToString("F1") & ".",
                    .Category = "Rate"
                })
            End If
        Next
    End Sub

    Private Sub ValidateTargetSP(row As DataRow, stepIdx As Integer, stepNum As Integer, activeLoops() As Boolean, stepType As String, results As List(Of ValidationResult))
        For loopIndex As Integer = 0 To 3
            If Not activeLoops(loopIndex) Then Continue For

            Dim targetSP As Double = StepCalculator.GetDoubleValue(row, "TargetSP" & (loopIndex + 1).ToString)
        Next
    End Sub

    ''' <summary>
    ''' JumpStep is 1-based. In a 5-row profile, JumpStep 6 or 0 is an error, while 1 to 5 passes.
    ''' </summary>
    Private Sub ValidateJump(row As DataRow, stepIdx As Integer, stepNum As Integer, totalSteps As Integer, results As List(Of ValidationResult))
        Dim jumpStep As Integer = StepCalculator.GetIntValue(row, "JumpStep")
        Dim jumpCount As Integer = StepCalculator.GetIntValue(row, "JumpCount")
        Dim jumpProfile As Integer = StepCalculator.GetIntValue(row, "JumpProfile")
        ' Rows with JumpProfile above 0 get neither the target check nor the count check.
        If jumpProfile > 0 Then Return ' skip generic ValidateJump for program-jump format

        If jumpStep < 1 OrElse jumpStep > totalSteps Then
            results.Add(New ValidationResult With {
                .StepIndex = stepIdx,
                .StepNumber = stepNum,
                .Severity = ValidationSeverity.Error,
                .Message = "Step " & stepNum.ToString & ": Jump target step " & jumpStep.ToString & " does not exist (valid: 1-" & totalSteps.ToString & ").",
                .Category = "Jump"
            })
        End If

        ' A count of 0 or below adds a warning, even when the target is valid.
        If jumpCount <= 0 Then
            results.Add(New ValidationResult With {
                .StepIndex = stepIdx,
                .StepNumber = stepNum,
                .Severity = ValidationSeverity.Warning,
                .Message = "Step " & stepNum.ToString & ": Jump count is " & jumpCount.ToString & " — will not execute.",
                .Category = "Jump"
            })
        End If

    End Sub

    ''' <summary>
    ''' Simulates execution from row 0, following jumps until End, a jump with JumpProfile above 0,
    ''' falling past the last row, or rows × 100 iterations. Example: Soak, Jump to 1 count 2, End
    ''' runs rows 0,1,0,1,0,1,2, which is 7 iterations under the limit of 300.
    ''' </summary>
    Private Sub ValidateJumpLoops(profileData As DataTable, results As List(Of ValidationResult))
        Dim iterationLimit As Integer = profileData.Rows.Count * 100
        Dim remainingCounts As New Dictionary(Of Integer, Integer)
        Dim currentIdx As Integer = 0
        Dim iterations As Integer = 0

        While currentIdx < profileData.Rows.Count AndAlso iterations < iterationLimit
            Dim row As DataRow = profileData.Rows(currentIdx)
            Dim stepType As String = StepCalculator.GetStringValue(row, "StepType").Trim()

            Select Case stepType
                Case "End" : Exit While
                Case "Jump"
                    Dim targetStep As Integer = StepCalculator.GetIntValue(row, "JumpStep") - 1
                    Dim totalCount As Integer = StepCalculator.GetIntValue(row, "JumpCount")
                    Dim profileNo As Integer = StepCalculator.GetIntValue(row, "JumpProfile")
                    If profileNo > 0 Then Exit While

                    ' A jump's counter is seeded from JumpCount only on its first visit and is
                    ' never reset. A jump inside an outer loop therefore uses its count once over
                    ' the whole walk.
                    If Not remainingCounts.ContainsKey(currentIdx) Then remainingCounts(currentIdx) = totalCount
                    ' When the count is used up or the target lies outside the table, execution
                    ' falls through to the next row.
                    If remainingCounts(currentIdx) > 0 AndAlso targetStep >= 0 AndAlso targetStep < profileData.Rows.Count Then
                        remainingCounts(currentIdx) -= 1
                        currentIdx = targetStep
                    Else
                        currentIdx += 1
                    End If
                Case Else : currentIdx += 1
            End Select

            iterations += 1
        End While

        ' The warning depends only on the iteration count. A 3-row profile whose single jump has
        ' count 200 needs about 400 iterations, passes the 300 limit and is reported even though
        ' its count would run out.
        If iterations >= iterationLimit Then
            results.Add(New ValidationResult With {
                .Severity = ValidationSeverity.Warning,
                .Message = "Potential infinite loop detected — jump path may never reach End step.",
                .Category = "Jump"
            })
        End If
    End Sub

#End Region

End Class
