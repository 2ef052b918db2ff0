Imports System.Threading.Tasks

''' <summary>
''' High-level manager that handles MCT4 program XML loading and automatic download to hardware.
''' This class orchestrates the conversion of XML programs to the automatic format and downloads
''' them to connected MCT4 controllers via Modbus.
''' </summary>
Public Class ProgramXmlManager
    ''' <summary>
    ''' Each download call creates a new downloader around this same client.
    ''' </summary>
    Private ReadOnly _modbusClient As IModbusClient

    ''' <summary>
    ''' Creates a new ProgramXmlManager instance.
    ''' </summary>
    ''' <param name="modbusClient">The Modbus client for communicating with MCT4 hardware.</param>
    Public Sub New(modbusClient As IModbusClient)
        ' The client is required here, so the download methods can hand it on without checking it
        ' again.
        If modbusClient Is Nothing Then
            Throw New ArgumentNullException(NameOf(modbusClient))
        End If
        _modbusClient = modbusClient
    End Sub

    ''' <summary>
    ''' Loads a program from XML file format.
    ''' </summary>
    ''' <param name="xmlFilePath">Path to the XML file containing the program.</param>
    ''' <returns>AutomaticProgram instance ready for use.</returns>
    Public Function LoadProgramFromXml(xmlFilePath As String) As AutomaticProgram
        ' Conversion is left entirely to the converter, and its exceptions reach the caller.
        Return MCT4ProgramXmlConverter.LoadProgramFromXml(xmlFilePath)
    End Function

    ''' <summary>
    ''' Displays a summary of the loaded program.
    ''' </summary>
    ''' <param name="program">The program to summarize.</param>
    Public Sub DisplayProgramSummary(program As AutomaticProgram)
        ' Output goes to the console. Step types other than the four listed print no step line,
        ' only their event line.
        Console.WriteLine($"Program: {program.ProgramName}")
        Console.WriteLine($"Total Steps: {program.TotalSteps}")
        Console.WriteLine($"Time Units: Ramp={program.RampUnits}, Dwell={program.DwellUnits}")
        Console.WriteLine($"Holdback Limits: Loop1={program.HoldbackLimitLoop1}, Loop2={program.HoldbackLimitLoop2}")
        Console.WriteLine("Steps:")

        For Each [step] In program.Steps
            Select Case [step].StepType
                Case StepType.Ramp
                    Console.WriteLine($"  Step {[step].StepNumber}: Ramp to {[step].RampTargetSetpointLoop1}/{[step].RampTargetSetpointLoop2} in {[step].RampTime}")
                Case StepType.Soak
                    Console.WriteLine($"  Step {[step].StepNumber}: Soak for {[step].DwellTime}")
                Case StepType.Jump
                    Console.WriteLine($"  Step {[step].StepNumber}: Jump to step {[step].JumpStep}, {[step].JumpCycles} cycles")
                Case StepType.EndStep
                    Console.WriteLine($"  Step {[step].StepNumber}: End at {[step].FinalSetpointLoop1}/{[step].FinalSetpointLoop2}")
            End Select

            ' Set event flags are gathered into one comma-separated line, printed only when at
            ' least one flag is set.
            Dim events As New List(Of String)
            If [step].Event1 Then events.Add("1")
            If [step].Event2 Then events.Add("2")
            If [step].Event3 Then events.Add("3")
            If [step].Event4 Then events.Add("4")
            If [step].Event5 Then events.Add("5")
            If [step].Event6 Then events.Add("6")
            If [step].Event7 Then events.Add("7")
            If [step].Event8 Then events.Add("8")
            If [step].Event9 Then events.Add("9")
            If events.Count > 0 Then Console.WriteLine($"    Events: {String.Join(", ", events)}")
        Next
    End Sub

#Region "Download to Hardware"

    ''' <summary>
    ''' Both handlers only write to the console; they are attached to each downloader the download
    ''' methods create.
    ''' </summary>
    Private Sub OnDownloadProgress(stepNumber As Integer, totalSteps As Integer, message As String)
        Console.WriteLine($"Progress [{stepNumber}/{totalSteps}]: {message}")
    End Sub

    Private Sub OnDownloadCompleted(success As Boolean, message As String)
        Console.WriteLine($"Download {If(success, "completed successfully", "failed")}: {message}")
    End Sub

    ''' <summary>
    ''' Loads a program from XML file and downloads it to the connected MCT4 controller.
    ''' This is the main method for uploading programs to hardware.
    ''' </summary>
    ''' <param name="xmlFilePath">Path to the XML file containing the program.</param>
    ''' <returns>True if download succeeded, False otherwise.</returns>
    Public Async Function LoadAndDownloadProgramAsync(xmlFilePath As String) As Task(Of Boolean)
        ' Steps run in order: load, validate, print the summary, then download. A validation
        ' failure returns False before the controller is contacted.
        Try
            Dim program As AutomaticProgram = LoadProgramFromXml(xmlFilePath)
            Dim validationErrors As List(Of String) = program.Validate()

            If validationErrors.Count > 0 Then
                Console.WriteLine("Program validation failed:")
                For Each err As String In validationErrors
                    Console.WriteLine($"  - {err}")
                Next
                Return False
            End If

            DisplayProgramSummary(program)

            ' The downloader and its handlers are local to this call, so each call reports its own
            ' progress.
            Dim downloader As New MCT4ProgramDownloader(_modbusClient)
            AddHandler downloader.DownloadProgress, AddressOf OnDownloadProgress
            AddHandler downloader.DownloadCompleted, AddressOf OnDownloadCompleted

            ' The return value is the downloader's result, and any exception from loading,
            ' validating or downloading ends in the Catch and returns False.
            Dim success As Boolean = Await downloader.DownloadProgramAsync(program)
            Return success

        Catch ex As Exception
            Console.WriteLine($"Error loading and downloading program: {ex.Message}")
            Return False
        End Try
    End Function

#End Region

#Region "F4 Programs"

    ''' <summary>
    ''' Loads an F4 program from an F4 XML file and downloads it to the connected MCT4 controller.
    ''' F4 programs have specific differences from standard XML format:
    ''' - Steps use &lt;Step&gt; tags instead of &lt;ProgramStep&gt;
    ''' - Final setpoint SP may be inside &lt;EndStep&gt; or directly on &lt;Step&gt; element
    ''' - All loops with target rate > 0 must reach their setpoint (only loops at their SP are frozen)
    ''' </summary>
    ''' <param name="xmlFilePath">Path to the F4 XML file containing the program.</param>
    ''' <returns>True if download succeeded, False otherwise.</returns>
    Public Async Function LoadAndDownloadF4ProgramAsync(xmlFilePath As String) As Task(Of Boolean)
        ' Follows the same steps as LoadAndDownloadProgramAsync, except that loading uses the F4
        ' converter and a failure also prints the stack trace.
        Try
            Console.WriteLine("Loading F4 XML program...")

            ' The same validation and downloader as the standard path apply to the F4 program once
            ' it is converted.
            Dim program As AutomaticProgram = F4ProgramXmlConverter.LoadProgramFromF4Xml(xmlFilePath)
            Dim validationErrors As List(Of String) = program.Validate()

            If validationErrors.Count > 0 Then
                Console.WriteLine("Program validation failed:")
                For Each err As String In validationErrors
                    Console.WriteLine($"  - {err}")
                Next
                Return False
            End If

            DisplayProgramSummary(program)

            Dim downloader As New MCT4ProgramDownloader(_modbusClient)
            AddHandler downloader.DownloadProgress, AddressOf OnDownloadProgress
            AddHandler downloader.DownloadCompleted, AddressOf OnDownloadCompleted

            Dim success As Boolean = Await downloader.DownloadProgramAsync(program)

            Return success

        Catch ex As Exception
            Console.WriteLine($"Error loading and downloading F4 program: {ex.Message}")
            ' The stack trace follows the message here, which the standard XML path does not
            ' print.
            Console.WriteLine($"Stack trace: {ex.StackTrace}")
            Return False
        End Try
    End Function

#End Region

End Class
