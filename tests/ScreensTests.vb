Imports System.Data
Imports System.IO

Public Class ScreensTests
    ' A controller's holding registers, as the MCT4 downloader reaches them through IModbusClient.
    Private Class RegisterMap
        Implements IModbusClient
        Public ReadOnly Registers As New Dictionary(Of Integer, Integer)
        Public Property SlaveAddress As Byte Implements IModbusClient.SlaveAddress
        Public Function WriteMultipleRegisters(startAddress As Integer, values() As Integer) As Boolean Implements IModbusClient.WriteMultipleRegisters
            For i = 0 To values.Length - 1
                Registers(startAddress + i) = values(i)
            Next
            Return True
        End Function
        Public Function ReadHoldingRegisters(startAddress As Integer, count As Integer) As Integer() Implements IModbusClient.ReadHoldingRegisters
            Return Enumerable.Range(startAddress, count).Select(Function(a) If(Registers.ContainsKey(a), Registers(a), 0)).ToArray()
        End Function
    End Class

    Private Shared Function ProgramXml(lastStep As String) As String
        Dim path = IO.Path.GetTempFileName()
        File.WriteAllText(path,
            "<AutomaticProgram><ProgramName>Cure</ProgramName><RampUnits>MinutesSeconds</RampUnits><HoldbackLimitLoop1>5</HoldbackLimitLoop1><Steps>" &
            "<ProgramStep><StepType>Ramp</StepType><RampTargetSetpointLoop1>250</RampTargetSetpointLoop1><RampTime>1030</RampTime><Event2>true</Event2></ProgramStep>" &
            "<ProgramStep><StepType>Soak</StepType><DwellTime>200</DwellTime></ProgramStep>" & lastStep & "</Steps></AutomaticProgram>")
        Return path
    End Function

    <Fact>
    Public Sub Mct4ProgramDownloadsFromXmlThenStartsHoldsAndStops()
        Dim controller As New RegisterMap()
        Dim manager As New ProgramXmlManager(controller)
        Assert.True(manager.LoadAndDownloadProgramAsync(ProgramXml("<ProgramStep><StepType>EndStep</StepType></ProgramStep>")).Result)
        Dim r = controller.Registers
        Assert.Equal({3, 1, 0, 5}, {r(MCT4ProgramDownloader.HeaderAddr), r(MCT4ProgramDownloader.HeaderAddr + 1), r(MCT4ProgramDownloader.HeaderAddr + 2), r(MCT4ProgramDownloader.HeaderAddr + 3)})
        Dim step1 = MCT4ProgramDownloader.StepBase
        Assert.Equal({CInt(StepType.Ramp), 250, 1030, 2}, {r(step1), r(step1 + 1), r(step1 + 5), r(step1 + 9)})
        Assert.Equal({CInt(StepType.Soak), 200}, {r(step1 + 10), r(step1 + 16)})
        Assert.Equal(CInt(StepType.EndStep), r(step1 + 20))

        Dim downloader As New MCT4ProgramDownloader(controller)
        Assert.True(downloader.StartProgram(2))
        Assert.Equal({MCT4ProgramDownloader.CmdRun, 2}, {r(MCT4ProgramDownloader.ControlAddr), r(MCT4ProgramDownloader.ControlAddr + 1)})
        downloader.HoldProgram()
        Assert.Equal(MCT4ProgramDownloader.CmdHold, r(MCT4ProgramDownloader.ControlAddr))
        downloader.StopProgram()
        Assert.Equal(MCT4ProgramDownloader.CmdStop, r(MCT4ProgramDownloader.ControlAddr))
    End Sub

    <Fact>
    Public Sub Mct4ProgramThatFailsValidationIsNotSent()
        Dim controller As New RegisterMap()
        Dim manager As New ProgramXmlManager(controller)
        ' No End step, and a jump that goes forward.
        Assert.False(manager.LoadAndDownloadProgramAsync(ProgramXml("<ProgramStep><StepType>Jump</StepType><JumpStep>5</JumpStep></ProgramStep>")).Result)
        Assert.Empty(controller.Registers)
    End Sub

    <Fact>
    Public Sub ProfileEditorStepsUndoAndRedo()
        Dim profile As New DataTable()
        For Each c In {"StepType", "EventOut1"}
            profile.Columns.Add(c, GetType(String))
        Next
        profile.Columns.Add("Hours", GetType(Integer))
        Dim undo As New UndoRedoManager()
        undo.ExecuteCommand(New InsertStepCommand(profile, 0, "Ramp Time"))
        undo.ExecuteCommand(New InsertStepCommand(profile, 1, "End"))
        profile.Rows(0)("Hours") = 3
        undo.ExecuteCommand(New DeleteStepCommand(profile, 0))
        Assert.Equal({"End"}, profile.Rows.Cast(Of DataRow).Select(Function(row) row("StepType").ToString()))

        undo.Undo()
        Assert.Equal({"Ramp Time", "End"}, profile.Rows.Cast(Of DataRow).Select(Function(row) row("StepType").ToString()))
        Assert.Equal(3, profile.Rows(0)("Hours"))
        undo.Undo()
        Assert.Equal(1, profile.Rows.Count)
        Assert.True(undo.CanRedo)
        undo.Redo()
        Assert.Equal("Off", profile.Rows(1)("EventOut1"))
        undo.ExecuteCommand(New InsertStepCommand(profile, 0, "Soak"))
        Assert.False(undo.CanRedo)
    End Sub
End Class
