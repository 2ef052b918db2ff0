''' <summary>
''' One step of an automatic (MCT4) program. Setpoints are whole units and times are packed as
''' first*100 + second in the program's ramp or dwell units (HH:MM 2 h 30 min is 230).
''' </summary>
Public Class ProgramStep
    Public StepNumber As Integer
    Public StepType As StepType = StepType.Ramp
    Public RampTargetSetpointLoop1 As Integer
    Public RampTargetSetpointLoop2 As Integer
    Public FinalSetpointLoop1 As Integer
    Public FinalSetpointLoop2 As Integer
    Public RampTime As Integer
    Public DwellTime As Integer
    Public JumpStep As Integer
    Public JumpCycles As Integer
    Public Event1 As Boolean
    Public Event2 As Boolean
    Public Event3 As Boolean
    Public Event4 As Boolean
    Public Event5 As Boolean
    Public Event6 As Boolean
    Public Event7 As Boolean
    Public Event8 As Boolean
    Public Event9 As Boolean
End Class

''' <summary>
''' A whole automatic program: its settings and its steps in order, numbered from 1.
''' </summary>
Public Class AutomaticProgram
    Public ProgramName As String = ""
    Public RampUnits As RampUnits = RampUnits.HoursMinutes
    Public DwellUnits As DwellUnits = DwellUnits.HoursMinutes
    Public HoldbackLimitLoop1 As Integer
    Public HoldbackLimitLoop2 As Integer
    Public HoldbackLimitLoop3 As Integer
    Public Steps As New List(Of ProgramStep)

    Public ReadOnly Property TotalSteps As Integer
        Get
            Return Steps.Count
        End Get
    End Property

    Public Sub AddStep(programStep As ProgramStep)
        Steps.Add(programStep)
        programStep.StepNumber = Steps.Count
    End Sub

    ''' <summary>
    ''' Returns one message per fault; an empty list means the program can be downloaded.
    ''' </summary>
    Public Function Validate() As List(Of String)
        Dim errors As New List(Of String)
        If Steps.Count = 0 Then
            errors.Add("Program has no steps")
            Return errors
        End If
        If Steps(Steps.Count - 1).StepType <> StepType.EndStep Then
            errors.Add("Program must end with an End step")
        End If
        For Each s In Steps
            Select Case s.StepType
                Case StepType.Ramp
                    If s.RampTime < 0 Then errors.Add($"Step {s.StepNumber}: ramp time is negative")
                Case StepType.Soak
                    If s.DwellTime < 0 Then errors.Add($"Step {s.StepNumber}: dwell time is negative")
                Case StepType.Jump
                    If s.JumpStep < 1 OrElse s.JumpStep >= s.StepNumber Then
                        errors.Add($"Step {s.StepNumber}: jump target {s.JumpStep} must be an earlier step")
                    End If
                    If s.JumpCycles < 0 Then errors.Add($"Step {s.StepNumber}: jump count is negative")
                Case StepType.EndStep
                    If s.StepNumber <> Steps.Count Then errors.Add($"Step {s.StepNumber}: End step before the last step")
            End Select
        Next
        Return errors
    End Function
End Class
