''' <summary>
''' Writes an AutomaticProgram into an MCT4 controller's program registers and starts, stops or
''' holds it. The header block holds the step count, units and holdback limits; each step then
''' takes one block of StepSize registers from StepBase, in program order.
''' </summary>
Public Class MCT4ProgramDownloader
    Public Const HeaderAddr As Integer = 3000          ' TotalSteps, RampUnits, DwellUnits, Holdback 1-3
    Public Const StepBase As Integer = 3010            ' step n starts at StepBase + (n - 1) * StepSize
    Public Const StepSize As Integer = 10
    Public Const MaxSteps As Integer = 100
    Public Const ControlAddr As Integer = 14           ' start step, then run control (Address.MCRCReg), as the panel writes them
    Public Const CmdRun As Integer = 0
    Public Const CmdHold As Integer = 1
    Public Const CmdStop As Integer = 2

    Private ReadOnly _client As IModbusClient

    Public Event DownloadProgress(stepNumber As Integer, totalSteps As Integer, message As String)
    Public Event DownloadCompleted(success As Boolean, message As String)

    Public Sub New(modbusClient As IModbusClient)
        If modbusClient Is Nothing Then Throw New ArgumentNullException(NameOf(modbusClient))
        _client = modbusClient
    End Sub

    ''' <summary>
    ''' The registers of one step: type, ramp targets, final setpoints, times, jump and the nine
    ''' events as bits 0-8.
    ''' </summary>
    Public Shared Function StepRegisters(s As ProgramStep) As Integer()
        Dim events As Integer = 0
        Dim flags = {s.Event1, s.Event2, s.Event3, s.Event4, s.Event5, s.Event6, s.Event7, s.Event8, s.Event9}
        For i = 0 To 8
            If flags(i) Then events = events Or (1 << i)
        Next
        Return {CInt(s.StepType), s.RampTargetSetpointLoop1, s.RampTargetSetpointLoop2, s.FinalSetpointLoop1,
                s.FinalSetpointLoop2, s.RampTime, s.DwellTime, s.JumpStep, s.JumpCycles, events}
    End Function

    Public Async Function DownloadProgramAsync(program As AutomaticProgram) As Task(Of Boolean)
        Dim ok As Boolean
        Dim message As String
        If program.TotalSteps > MaxSteps Then
            ok = False
            message = $"Program has {program.TotalSteps} steps; the controller holds {MaxSteps}"
        Else
            message = Await Task.Run(Function() Download(program))
            ok = message Is Nothing
            If ok Then message = $"Program '{program.ProgramName}' with {program.TotalSteps} steps downloaded"
        End If
        RaiseEvent DownloadCompleted(ok, message)
        Return ok
    End Function

    ' Returns Nothing when every block was written, else what failed.
    Private Function Download(program As AutomaticProgram) As String
        Dim header = {program.TotalSteps, CInt(program.RampUnits), CInt(program.DwellUnits),
                      program.HoldbackLimitLoop1, program.HoldbackLimitLoop2, program.HoldbackLimitLoop3}
        If Not _client.WriteMultipleRegisters(HeaderAddr, header) Then Return "Writing the program header failed"
        For Each s In program.Steps
            If Not _client.WriteMultipleRegisters(StepBase + (s.StepNumber - 1) * StepSize, StepRegisters(s)) Then
                Return $"Writing step {s.StepNumber} failed"
            End If
            RaiseEvent DownloadProgress(s.StepNumber, program.TotalSteps, $"Step {s.StepNumber} ({s.StepType}) written")
        Next
        Return Nothing
    End Function

    Public Function StartProgram(Optional startStep As Integer = 1) As Boolean
        Return _client.WriteMultipleRegisters(ControlAddr, {startStep, CmdRun})
    End Function

    Public Function StopProgram() As Boolean
        Return _client.WriteMultipleRegisters(ControlAddr + 1, {CmdStop})
    End Function

    Public Function HoldProgram() As Boolean
        Return _client.WriteMultipleRegisters(ControlAddr + 1, {CmdHold})
    End Function
End Class
