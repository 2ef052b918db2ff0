Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Reads an AutomaticProgram saved as XML: the root holds the program settings and a Steps
''' element with one ProgramStep element per step, each child named as the ProgramStep field.
''' </summary>
Public Class MCT4ProgramXmlConverter
    Public Shared Function LoadProgramFromXml(xmlFilePath As String) As AutomaticProgram
        Dim program As AutomaticProgram
        Using reader As New StreamReader(xmlFilePath)
            program = CType(New XmlSerializer(GetType(AutomaticProgram)).Deserialize(reader), AutomaticProgram)
        End Using
        Dim steps = program.Steps.ToList()
        program.Steps.Clear()
        steps.ForEach(AddressOf program.AddStep)
        Return program
    End Function
End Class

''' <summary>
''' Reads an F4 program file: as the MCT4 form, but the steps are Step elements, and an end
''' step's final setpoints may stand inside an EndStep element or on the Step itself.
''' </summary>
Public Class F4ProgramXmlConverter
    Public Shared Function LoadProgramFromF4Xml(xmlFilePath As String) As AutomaticProgram
        Dim root = XDocument.Load(xmlFilePath).Root
        Dim program As New AutomaticProgram()
        Dim text = Function(e As XElement, name As String) If(e.Element(name)?.Value, "")
        Dim int = Function(e As XElement, name As String) If(e.Element(name) Is Nothing, 0, CInt(Val(e.Element(name).Value)))
        program.ProgramName = text(root, "ProgramName")
        [Enum].TryParse(text(root, "RampUnits"), program.RampUnits)
        [Enum].TryParse(text(root, "DwellUnits"), program.DwellUnits)
        program.HoldbackLimitLoop1 = int(root, "HoldbackLimitLoop1")
        program.HoldbackLimitLoop2 = int(root, "HoldbackLimitLoop2")
        program.HoldbackLimitLoop3 = int(root, "HoldbackLimitLoop3")
        For Each e In root.Descendants("Step")
            Dim s As New ProgramStep()
            [Enum].TryParse(text(e, "StepType"), s.StepType)
            s.RampTargetSetpointLoop1 = int(e, "RampTargetSetpointLoop1")
            s.RampTargetSetpointLoop2 = int(e, "RampTargetSetpointLoop2")
            Dim final = If(e.Element("EndStep"), e)
            s.FinalSetpointLoop1 = int(final, "FinalSetpointLoop1")
            s.FinalSetpointLoop2 = int(final, "FinalSetpointLoop2")
            s.RampTime = int(e, "RampTime")
            s.DwellTime = int(e, "DwellTime")
            s.JumpStep = int(e, "JumpStep")
            s.JumpCycles = int(e, "JumpCycles")
            Dim events = {"Event1", "Event2", "Event3", "Event4", "Event5", "Event6", "Event7", "Event8", "Event9"}.
                Select(Function(n) text(e, n).ToLower() = "true" OrElse text(e, n) = "1").ToArray()
            s.Event1 = events(0) : s.Event2 = events(1) : s.Event3 = events(2)
            s.Event4 = events(3) : s.Event5 = events(4) : s.Event6 = events(5)
            s.Event7 = events(6) : s.Event8 = events(7) : s.Event9 = events(8)
            program.AddStep(s)
        Next
        Return program
    End Function
End Class
