Imports System.IO
Imports System.Security.Cryptography
Imports System.Data.SQLite
Imports System.Drawing.Drawing2D

''' <summary>
''' Builds an AutomaticProgram from table rows. Program-wide settings (name, ramp and dwell
''' units, holdback limits) come only from the first row, while every row, including the first,
''' becomes one step.
''' </summary>
Public Class DataTableProgramConverter
    ' Main method to load program from DataTable into AutomaticProgram class
    Public Shared Function LoadProgramFromDataTable(dataTable As DataTable) As AutomaticProgram
        ' The empty check runs before Rows(0) is read. ValidateDataTableProgram returns this
        ' message to its caller as its only error.
        If dataTable.Rows.Count = 0 Then
            Throw New InvalidDataException("DataTable is empty")
        End If

        Dim program As New AutomaticProgram()

        ' Set program name from first row if available
        Dim firstRow As DataRow = dataTable.Rows(0)
        ' A missing column or a DBNull cell falls back to the fixed name "DataTable Program".
        If dataTable.Columns.Contains("ProfileName") AndAlso firstRow("ProfileName") IsNot DBNull.Value Then
            program.ProgramName = firstRow("ProfileName").ToString()
        Else
            program.ProgramName = "DataTable Program"
        End If

        ' Load program settings from first row
        If dataTable.Columns.Contains("RampUnits") AndAlso firstRow("RampUnits") IsNot DBNull.Value Then
            ' ToUpper lets "hh:mm" match. Any unrecognised text becomes MinutesSeconds, but a
            ' missing column or a DBNull cell becomes HoursMinutes.
            Dim rampUnitsStr As String = firstRow("RampUnits").ToString().ToUpper()
            Select Case rampUnitsStr
                Case "HH:MM"
                    program.RampUnits = RampUnits.HoursMinutes
                Case "MM:SS"
                    program.RampUnits = RampUnits.MinutesSeconds
                Case Else
                    program.RampUnits = RampUnits.MinutesSeconds ' Default
            End Select
        Else
            program.RampUnits = RampUnits.HoursMinutes ' Default
        End If

        ' Dwell units follow the same rules as ramp units: unknown text gives MinutesSeconds,
        ' and a missing column gives HoursMinutes.
        If dataTable.Columns.Contains("DwellUnits") AndAlso firstRow("DwellUnits") IsNot DBNull.Value Then
            Dim dwellUnitsStr As String = firstRow("DwellUnits").ToString().ToUpper()
            Select Case dwellUnitsStr
                Case "HH:MM"
                    program.DwellUnits = DwellUnits.HoursMinutes
                Case "MM:SS"
                    program.DwellUnits = DwellUnits.MinutesSeconds
                Case Else
                    program.DwellUnits = DwellUnits.MinutesSeconds ' Default
            End Select
        Else
            program.DwellUnits = DwellUnits.HoursMinutes ' Default
        End If

        ' Holdback limits are already numeric
        Dim holdbackLimit1 As Double
        ' The limit is parsed as a Double, then CInt rounds half to even, so "12.5" gives 12
        ' and "13.5" gives 14. Text that does not parse, a DBNull cell or a missing column
        ' gives 0. Loops 2 and 3 below follow the same rules.
        If dataTable.Columns.Contains("HoldBackLimitLoop1") AndAlso firstRow("HoldBackLimitLoop1") IsNot DBNull.Value Then
            If Double.TryParse(firstRow("HoldBackLimitLoop1").ToString(), holdbackLimit1) Then
                program.HoldbackLimitLoop1 = CInt(holdbackLimit1)
            Else
                program.HoldbackLimitLoop1 = 0
            End If
        Else
            program.HoldbackLimitLoop1 = 0
        End If

        Dim holdbackLimit2 As Double
        If dataTable.Columns.Contains("HoldBackLimitLoop2") AndAlso firstRow("HoldBackLimitLoop2") IsNot DBNull.Value Then
            If Double.TryParse(firstRow("HoldBackLimitLoop2").ToString(), holdbackLimit2) Then
                program.HoldbackLimitLoop2 = CInt(holdbackLimit2)
            Else
                program.HoldbackLimitLoop2 = 0
            End If
        Else
            program.HoldbackLimitLoop2 = 0
        End If

        Dim holdbackLimit3 As Double
        If dataTable.Columns.Contains("HoldBackLimitLoop3") AndAlso firstRow("HoldBackLimitLoop3") IsNot DBNull.Value Then
            If Double.TryParse(firstRow("HoldBackLimitLoop3").ToString(), holdbackLimit3) Then
                program.HoldbackLimitLoop3 = CInt(holdbackLimit3)
            Else
                program.HoldbackLimitLoop3 = 0
            End If
        Else
            program.HoldbackLimitLoop3 = 0
        End If

        ' Convert each step from DataTable to ProgramStep
        Dim stepNumber As Integer = 1
        ' LoadStepFromDataRow never returns Nothing, so each row adds exactly one step, in
        ' table order.
        For Each row As DataRow In dataTable.Rows
            Dim programStep As ProgramStep = LoadStepFromDataRow(row)
            If programStep IsNot Nothing Then
                program.AddStep(programStep)
            End If
            stepNumber += 1
        Next

        ' Ensure program ends with EndStep
        If program.Steps.Count > 0 AndAlso program.Steps(program.Steps.Count - 1).StepType <> StepType.EndStep Then
            ' A closing end step with both final setpoints at 0 is added only when the last
            ' converted row is not "end". For example, rows ramp and soak give three steps.
            Dim endStep As New ProgramStep()
            endStep.StepType = StepType.EndStep
            endStep.FinalSetpointLoop1 = 0
            endStep.FinalSetpointLoop2 = 0
            program.AddStep(endStep)
        End If

        Return program
    End Function

    ' Convert a single DataRow to ProgramStep
    Private Shared Function LoadStepFromDataRow(row As DataRow) As ProgramStep
        ' Any field that no column sets keeps the value ProgramStep gives it on construction.
        Dim programStep As New ProgramStep()

        ' Load step type from StepType column
        If row.Table.Columns.Contains("StepType") AndAlso row("StepType") IsNot DBNull.Value Then
            ' ToLower makes the match case-insensitive. An unknown word such as "dwell", a
            ' missing column or a DBNull cell all give a Ramp step, so that row's time is read
            ' as a ramp time.
            Dim stepTypeStr As String = row("StepType").ToString().ToLower()
            Select Case stepTypeStr
                Case "ramp time", "ramp"
                    programStep.StepType = StepType.Ramp
                Case "soak"
                    programStep.StepType = StepType.Soak
                Case "jump"
                    programStep.StepType = StepType.Jump
                Case "end"
                    programStep.StepType = StepType.EndStep
                Case Else
                    programStep.StepType = StepType.Ramp ' Default
            End Select
        Else
            programStep.StepType = StepType.Ramp ' Default
        End If

        ' Load ramp setpoints using your DataTable column names
        LoadDataTableDoubleProperty(row, "TargetSP1", programStep.RampTargetSetpointLoop1)
        ' The setpoints go through the Integer-rounding helper, so 250.5 is stored as 250 and
        ' 251.5 as 252. An empty or unparseable cell leaves the step's value as it was.
        LoadDataTableDoubleProperty(row, "TargetSP2", programStep.RampTargetSetpointLoop2)
        LoadDataTableDoubleProperty(row, "FinalSP1", programStep.FinalSetpointLoop1)
        LoadDataTableDoubleProperty(row, "FinalSP2", programStep.FinalSetpointLoop2)

        ' Handle time conversion based on unit type
        Dim hours As Integer = 0
        ' Each part starts at 0, so a missing Hours, Minutes or Seconds column adds nothing to
        ' the time.
        Dim minutes As Integer = 0
        Dim seconds As Integer = 0

        ' These use Integer.TryParse, which rejects decimal text such as "2.0" or "1.5". Such
        ' a cell leaves its part at 0.
        LoadDataTableIntProperty(row, "Hours", hours)
        LoadDataTableIntProperty(row, "Minutes", minutes)
        LoadDataTableIntProperty(row, "Seconds", seconds)

        ' Set ramp time based on units
        If programStep.StepType = StepType.Ramp Then
            ' The units are read again from this row, not from the program-level setting taken
            ' from the first row. Two parts are packed into one number as first*100 + second:
            ' HH:MM with 2 h 30 min gives 230, and MM:SS with 5 min 15 s gives 515.
            If row.Table.Columns.Contains("RampUnits") AndAlso row("RampUnits") IsNot DBNull.Value Then
                Dim rampUnitsStr As String = row("RampUnits").ToString().ToUpper()
                Select Case rampUnitsStr
                    Case "HH:MM"
                        programStep.RampTime = (hours * 100) + minutes
                    Case "MM:SS"
                        programStep.RampTime = (minutes * 100) + seconds
                    Case Else
                        programStep.RampTime = (minutes * 100) + seconds ' Default
                End Select
            Else
                programStep.RampTime = (hours * 100) + minutes ' Default
            End If
        End If

        ' Set dwell time for soak steps
        If programStep.StepType = StepType.Soak Then
            ' Only soak steps get a dwell time, packed the same way; for example, HH:MM with 1
            ' h 45 min gives 145. Ramp steps leave DwellTime untouched, and soak steps leave
            ' RampTime untouched.
            If row.Table.Columns.Contains("DwellUnits") AndAlso row("DwellUnits") IsNot DBNull.Value Then
                Dim dwellUnitsStr As String = row("DwellUnits").ToString().ToUpper()
                Select Case dwellUnitsStr
                    Case "HH:MM"
                        programStep.DwellTime = (hours * 100) + minutes
                    Case "MM:SS"
                        programStep.DwellTime = (minutes * 100) + seconds
                    Case Else
                        programStep.DwellTime = (minutes * 100) + seconds ' Default
                End Select
            Else
                programStep.DwellTime = (hours * 100) + minutes ' Default
            End If
        End If

        ' Handle jump steps using your DataTable column names
        If programStep.StepType = StepType.Jump Then
            ' The jump target and repeat count are read only for jump steps. The JumpCount
            ' column feeds JumpCycles, and a missing or non-integer cell keeps the existing
            ' value.
            LoadDataTableIntProperty(row, "JumpStep", programStep.JumpStep)
            LoadDataTableIntProperty(row, "JumpCount", programStep.JumpCycles)

            If programStep.JumpStep > 0 Or programStep.JumpCycles > 0 Then
            End If
        End If

        ' Load events using your DataTable column names
        Dim eventsStr As List(Of String)
        ' Each of the nine event outputs is read through the boolean helper, so "ON", "true"
        ' and "1" all switch an output on.
        LoadDataTableBoolProperty(row, "EventOut1", programStep.Event1)
        LoadDataTableBoolProperty(row, "EventOut2", programStep.Event2)
        LoadDataTableBoolProperty(row, "EventOut3", programStep.Event3)
        LoadDataTableBoolProperty(row, "EventOut4", programStep.Event4)
        LoadDataTableBoolProperty(row, "EventOut5", programStep.Event5)
        LoadDataTableBoolProperty(row, "EventOut6", programStep.Event6)
        LoadDataTableBoolProperty(row, "EventOut7", programStep.Event7)
        LoadDataTableBoolProperty(row, "EventOut8", programStep.Event8)
        LoadDataTableBoolProperty(row, "EventOut9", programStep.Event9)

        ' Build events string for validation
        eventsStr = New List(Of String)
        If programStep.Event1 Then eventsStr.Add("1")
        If programStep.Event2 Then eventsStr.Add("2")
        If programStep.Event3 Then eventsStr.Add("3")
        If programStep.Event4 Then eventsStr.Add("4")
        If programStep.Event5 Then eventsStr.Add("5")
        If programStep.Event6 Then eventsStr.Add("6")
        If programStep.Event7 Then eventsStr.Add("7")
        If programStep.Event8 Then eventsStr.Add("8")
        If programStep.Event9 Then eventsStr.Add("9")

        Dim eventsBinary As Integer = eventsStr.Count

        ' Handle end step - include FinalSP1 and FinalSP2
        If programStep.StepType = StepType.EndStep Then
            LoadDataTableDoubleProperty(row, "FinalSP1", programStep.FinalSetpointLoop1)
            LoadDataTableDoubleProperty(row, "FinalSP2", programStep.FinalSetpointLoop2)
        End If

        Return programStep
    End Function


    ' Helper method to load integer properties from DataTable
    Private Shared Sub LoadDataTableIntProperty(row As DataRow, columnName As String, ByRef propertyValue As Integer)
        ' The value is written only when the column exists, the cell is not DBNull and the
        ' text parses as an Integer. Otherwise the caller's current value stays, and that
        ' value acts as the default.
        If row.Table.Columns.Contains(columnName) AndAlso row(columnName) IsNot DBNull.Value Then
            Dim value As Integer
            If Integer.TryParse(row(columnName).ToString(), value) Then
                propertyValue = value
            End If
        End If
    End Sub

    ' Helper method to load double properties from DataTable
    Private Shared Sub LoadDataTableDoubleProperty(row As DataRow, columnName As String, ByRef propertyValue As Integer)
        ' CInt rounds half to even. A number outside the Integer range makes CInt throw an
        ' OverflowException, which escapes LoadProgramFromDataTable, because nothing on that
        ' path catches it.
        If row.Table.Columns.Contains(columnName) AndAlso row(columnName) IsNot DBNull.Value Then
            Dim value As Double
            If Double.TryParse(row(columnName).ToString(), value) Then
                propertyValue = CInt(value)
            End If
        End If
    End Sub

    ' Helper method to load boolean properties from DataTable
    Private Shared Sub LoadDataTableBoolProperty(row As DataRow, columnName As String, ByRef propertyValue As Boolean)
        ' Only the six listed words, in any case, change the flag. Text such as "yes" or "2"
        ' leaves the flag as it was.
        If row.Table.Columns.Contains(columnName) AndAlso row(columnName) IsNot DBNull.Value Then
            Dim strValue As String = row(columnName).ToString().ToLower()
            Select Case strValue
                Case "on", "true", "1"
                    propertyValue = True
                Case "off", "false", "0"
                    propertyValue = False
            End Select
        End If
    End Sub

    ' Load a program from a DataTable and walk through its steps
    Public Shared Sub TestAndDisplayDataTableProgram(dataTable As DataTable)
        ' Conversion and the step walk run inside a Try that discards every exception, so an
        ' empty table or a bad cell ends the method quietly, with nothing reported to the
        ' caller.
        Try
            ' Use existing LoadProgramFromDataTable method
            Dim program As AutomaticProgram = LoadProgramFromDataTable(dataTable)

            ' Display the converted program
            For stepNumber As Integer = 0 To program.Steps.Count - 1
                Dim programStep As ProgramStep = program.Steps(stepNumber)
                Select Case programStep.StepType
                    Case StepType.Ramp, StepType.Soak
                    Case StepType.Jump
                    Case Else
                End Select

                Dim eventsStr As New List(Of String)
                If programStep.Event1 Then eventsStr.Add("Event1")
                If programStep.Event2 Then eventsStr.Add("Event2")
                If programStep.Event3 Then eventsStr.Add("Event3")
                If programStep.Event4 Then eventsStr.Add("Event4")
                If programStep.Event5 Then eventsStr.Add("Event5")
                If programStep.Event6 Then eventsStr.Add("Event6")

            Next
        Catch ex As Exception
        End Try
    End Sub
End Class

''' <summary>
''' Wraps the converter and MCT4ProgramDownloader around a single Modbus client. Each control or
''' download call makes its own downloader, and _modbusClient is the only state they share.
''' </summary>
Public Class DataTableProgramManager
    Private _modbusClient As IModbusClient

    Public Sub New(modbusClient As IModbusClient)
        ' A null client is rejected here, so every later call can rely on _modbusClient being
        ' set.
        If modbusClient Is Nothing Then
            Throw New ArgumentNullException("modbusClient")
        End If
        _modbusClient = modbusClient
    End Sub

    ' Load program from DataTable and convert to MCT4 format
    Public Function LoadProgramFromDataTable(dataTable As DataTable) As AutomaticProgram
        Try
            ' The exception is rethrown as it is, so callers still see, for example, the
            ' InvalidDataException raised for an empty table.
            Return DataTableProgramConverter.LoadProgramFromDataTable(dataTable)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ' Validate DataTable program
    Public Function ValidateDataTableProgram(dataTable As DataTable) As List(Of String)
        Try
            ' A failed conversion becomes a one-item list holding the exception message. An
            ' empty list is the only result that means the program passed both conversion and
            ' AutomaticProgram.Validate.
            Dim program As AutomaticProgram = DataTableProgramConverter.LoadProgramFromDataTable(dataTable)
            Dim errors As List(Of String) = program.Validate()
            Dim errorCount As Integer = errors.Count
            Return errors
        Catch ex As Exception
            Return New List(Of String) From {ex.Message}
        End Try
    End Function

    ' Start automatic program execution
    Public Function StartProgram(Optional startStep As Integer = 1) As Boolean
        Try
            ' Any exception here becomes False, so a False result covers both a refusal by the
            ' downloader and a failure during the call. StopProgram and HoldProgram below
            ' behave the same way.
            Dim downloader As New MCT4ProgramDownloader(_modbusClient)
            Return downloader.StartProgram(startStep)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Stop automatic program execution
    Public Function StopProgram() As Boolean
        Try
            Dim downloader As New MCT4ProgramDownloader(_modbusClient)
            Return downloader.StopProgram()
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Pause program execution
    Public Function HoldProgram() As Boolean
        Try
            Dim downloader As New MCT4ProgramDownloader(_modbusClient)
            Return downloader.HoldProgram()
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Display program summary
    Public Sub DisplayProgramSummary(program As AutomaticProgram)
        ' Walks every step and collects labels for events 1 to 6. Nothing is returned or
        ' shown, and events 7 to 9 are not looked at.
        For Each step_ As ProgramStep In program.Steps
            Select Case step_.StepType
                Case StepType.Ramp, StepType.Soak
                Case StepType.Jump
                Case Else
            End Select

            Dim eventsStr As New List(Of String)
            If step_.Event1 Then eventsStr.Add("1")
            If step_.Event2 Then eventsStr.Add("2")
            If step_.Event3 Then eventsStr.Add("3")
            If step_.Event4 Then eventsStr.Add("4")
            If step_.Event5 Then eventsStr.Add("5")
            If step_.Event6 Then eventsStr.Add("6")

        Next
    End Sub

    ' Handle download progress events
    Private Sub OnDownloadProgress(stepNumber As Integer, totalSteps As Integer, message As String)
    End Sub

    ' Handle download completion events
    Private Sub OnDownloadCompleted(success As Boolean, message As String)
    End Sub

    ' Test PLC communication
    Public Function TestCommunication() As Boolean
        Try
            ' Test communication with PLC
            If TypeOf _modbusClient Is AxMbaxpModbusClient Then
                ' Only an AxMbaxpModbusClient is actually probed. Any other IModbusClient gets
                ' True without any exchange with the controller.
                Return DirectCast(_modbusClient, AxMbaxpModbusClient).TestCommunication()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ' Process DataTable program and handle complete workflow
    Public Async Function ProcessDataTableProgram(dataTable As DataTable,
                         Optional startAfterDownload As Boolean = False,
                         Optional startStep As Integer = 1) As Task(Of Boolean)
        Try


            ' Step 1: Validation
            Dim validationErrors As List(Of String) = ValidateDataTableProgram(dataTable)
            ' Any validation message stops the workflow before anything is sent to the
            ' controller.
            If validationErrors.Count > 0 Then
                Return False
            End If

            ' Step 2: Download program
            Dim downloadSuccess As Boolean = Await LoadAndDownloadDataTableProgramAsync(dataTable)
            If Not downloadSuccess Then
                Return False
            End If

            ' Step 3: Start program if requested
            If startAfterDownload Then
                ' The start result becomes the overall result, so a successful download
                ' followed by a failed start returns False.
                Return StartProgram(startStep)
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ' Load and download a program from DataTable in one step
    Public Async Function LoadAndDownloadDataTableProgramAsync(dataTable As DataTable) As Task(Of Boolean)
        Try
            ' This repeats the validation done in ProcessDataTableProgram, so a direct caller
            ' also gets False, and nothing is sent, when the program has errors.
            Dim program As AutomaticProgram = DataTableProgramConverter.LoadProgramFromDataTable(dataTable)
            Dim errors As List(Of String) = program.Validate()
            If errors.Count > 0 Then
                For Each err As String In errors
                Next
                Return False
            End If

            ' Display program summary
            DisplayProgramSummary(program)

            ' Create downloader and set up event handlers for progress tracking
            Dim downloader As New MCT4ProgramDownloader(_modbusClient)
            ' The handlers are attached before the download is awaited, so progress and
            ' completion events raised during the download reach this manager.
            AddHandler downloader.DownloadProgress, AddressOf OnDownloadProgress
            AddHandler downloader.DownloadCompleted, AddressOf OnDownloadCompleted
            ' Download the program with progress reporting
            Dim success As Boolean = Await downloader.DownloadProgramAsync(program)
            Return success
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
