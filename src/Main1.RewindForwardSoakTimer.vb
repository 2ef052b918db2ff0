Option Strict Off
Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Threading
Imports AxMBAXPLib

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    'Rewind Feature Functions
    Private Sub AlignTrackbarWithChart()
    End Sub
    Private Sub PerformRewindOperation()
    End Sub

    ''' <summary>
    ''' Treats any minimum index up to 5 as the start of the data, so 5 returns True and 6 returns
    ''' False.
    ''' </summary>
    Private Function IsAlreadyAtBeginning(currentMinIndex As Integer) As Boolean
        Try
            ' Check if we're already at the beginning of the data
            Return (currentMinIndex <= 5) ' Small buffer for safety
        Catch ex As Exception
            ' Default to rewinding if we can't determine current position
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Derives the rewind step from the graph sample rate settings. For example, SampleRateValue
    ''' "2" gives 200, "0.05" gives 5 and is raised to 10, and "10" gives 1000 and is cut to 500.
    ''' </summary>
    Private Function CalculateRewindSteps() As Integer
        Try
            ' Use the existing sample rate from SetupInfoTemp to determine the rewind amount
            Dim rewindSteps As Integer = 100 ' Default fallback
            ' Cases 0, 1 and 2 all compute 100 times SampleRateValue; any other GraphSampleRate
            ' uses a flat 100.
            Select Case SetupInfoTemp.GraphSampleRate
                Case 0
                    ' CInt rounds halves to even, so 0.025 gives 2.5, which becomes 2 and is then
                    ' clamped to 10. A non-numeric value throws FormatException, and a value too
                    ' large for Integer (such as 1e9, which gives 1e11) throws OverflowException;
                    ' both reach the Catch and return 100, not the 500 cap.
                    rewindSteps = CInt(100 * Convert.ToDouble(SetupInfoTemp.SampleRateValue))
                Case 1
                    rewindSteps = CInt(100 * Convert.ToDouble(SetupInfoTemp.SampleRateValue))
                Case 2
                    rewindSteps = CInt(100 * Convert.ToDouble(SetupInfoTemp.SampleRateValue))
                Case Else
                    rewindSteps = 100
            End Select

            ' Ensure a reasonable number of steps (not too small or too large)
            rewindSteps = Math.Max(10, Math.Min(500, rewindSteps))

            ' Always in the range 10 to 500 unless the Catch path returned 100.
            Return rewindSteps
        Catch ex As Exception
            ' Default to a reasonable number if there's an error
            Return 100
        End Try
    End Function

    Private Sub GetCurrentAxisIndices(ByRef currentMinIndex As Integer, ByRef currentMaxIndex As Integer)
    End Sub

    Private Sub ApplyRewindAxisRange(ByVal newMinIndex As Integer, ByVal newMaxIndex As Integer, ByVal rewindSteps As Integer)
        Try
        Catch ex As Exception
        End Try
    End Sub
    Private Sub UpdateTrackbarAfterRewind(ByVal newMinIndex As Integer, ByVal newMaxIndex As Integer)
    End Sub

    Private Sub UpdateDisplayAfterRewind()
        Try
            ' Update the duration display
            UpdateDurationDisplay()

            ' Set Y-axis to zoomed 1x
            ConfigureChartYAxisFormat()

            ' Force refresh
            Application.DoEvents()
            ' DoEvents first lets pending paint messages run, then the thread pauses 25 ms; both
            ' run on the calling UI thread.
            Thread.Sleep(25)

        Catch ex As Exception
        End Try
    End Sub

    'Forward Feature Functions
    Private Sub ForwardButton_Click(sender As Object, e As EventArgs)
        ' Nothing happens, not even a message, until the control reports it is loaded.
        If Isloaded Then
            Try
                ' Hands every shared form and settings reference to SelectForm.Used before the
                ' paused check, so this runs even when the forward step is then refused.
                SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit,
                                SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                ' Forward stepping runs only while the graph is paused. Afterwards the record
                ' button is shown and the stop button hidden, so the user can resume recording.
                If GraphStatLbl.Text = "Paused" Then
                    PerformForwardOperation()
                    StopRecordBtn.Visible = False
                    RecordingBtn.Visible = True
                Else
                    MessageBox.Show("Forward Trend Graph only can be used if Graph is Paused")
                End If

            Catch ex As Exception
                MessageBox.Show("Error during forward operation: " & ex.Message)
            End Try
        End If
    End Sub
    Private Sub PerformForwardOperation()
    End Sub
    ''' <summary>
    ''' Uses the same formula and 10 to 500 clamp as CalculateRewindSteps, so forward and rewind
    ''' steps are equal for the same settings.
    ''' </summary>
    Private Function CalculateForwardSteps() As Integer
        Try
            ' Use the existing sample rate from SetupInfoTemp to determine the forward amount
            Dim forwardSteps As Integer = 100 ' Default fallback
            Select Case SetupInfoTemp.GraphSampleRate
                Case 0
                    forwardSteps = CInt(100 * Convert.ToDouble(SetupInfoTemp.SampleRateValue))
                Case 1
                    forwardSteps = CInt(100 * Convert.ToDouble(SetupInfoTemp.SampleRateValue))
                Case 2
                    forwardSteps = CInt(100 * Convert.ToDouble(SetupInfoTemp.SampleRateValue))
                Case Else
                    forwardSteps = 100
            End Select
            ' Ensure a reasonable number of steps (not too small or too large)
            forwardSteps = Math.Max(10, Math.Min(500, forwardSteps))
            Return forwardSteps
        Catch ex As Exception
            ' Default to a reasonable number if there's an error
            Return 100
        End Try
    End Function
    Private Sub ApplyForwardAxisRange(ByVal newMinIndex As Integer, ByVal newMaxIndex As Integer, ByVal forwardSteps As Integer)
    End Sub
    Private Sub UpdateTrackbarAfterForward(ByVal newMinIndex As Integer, ByVal newMaxIndex As Integer)
    End Sub
    Private Sub UpdateDisplayAfterForward()
    End Sub
    Private Sub UpdateTrackbarAfterZoom(ByVal zoomMinX As Double, ByVal zoomMaxX As Double)
    End Sub
    ''' <summary>
    ''' Writes four contiguous blocks of 20 setup registers (1100 to 1179) to the controller. Each
    ''' block is preceded by a 1.5 s pause, so a full run blocks the calling thread for at least 6
    ''' s. Returns False as soon as ComPort.GetResult(0) is non-zero, skipping later blocks. If
    ''' WriteRegisterBatch reports failure but the result code is zero, it keeps going and returns
    ''' False at the end. An exception leaves the return value at its default of False.
    ''' </summary>
    Private Function WriteRegisterBatchWithGaps() As Boolean
        Try
            Dim allSuccessful As Boolean = True

            ' Pause before the first block, matching the gap left before every later block.
            Thread.Sleep(1500)

            ' Batch 1: Registers 1100-1120
            Dim batch1Data() As Short = {
                0,      ' 1100 - mUsers
                0,      ' 1101 - ramp&soak
                1,      ' 1102 - Revision
                1,      ' 1103 - Revision
                0,      ' 1104 - mKeys
                0,      ' 1105 - mKeys
                3,      ' 1106 - .n
                25972,  ' 1107
                29811,  ' 1108
                8246,   ' 1109
                8224,   ' 1110
                8224,   ' 1111
                8224,   ' 1112
                8224,   ' 1113
                8224,   ' 1114
                0,      ' 1115 - DIP Switch
                0,      ' 1116 - ControlType
                0,      ' 1117 - ControlType
                0,      ' 1118 - ControlType
                0       ' 1119 - RemoteEn
            }

            ' Each array must hold exactly 20 values to match the count passed here; element i is
            ' labelled with the start address plus i.
            If Not WriteRegisterBatch(1100, 20, batch1Data) Then
                allSuccessful = False
            End If

            ' Checked even when allSuccessful is still True, so a non-zero result code stops the
            ' sequence regardless of what WriteRegisterBatch returned.
            If ComPort.GetResult(0) <> 0 Then
                WriteRegisterBatchWithGaps = False
                Exit Function
            End If

            Thread.Sleep(1500)

            ' Batch 2: Registers 1120-1140
            Dim batch2Data() As Short = {
                0,      ' 1120 - CommEn
                0,      ' 1121 - RemoteForce
                900,    ' 1122 - RemoteMinSp
                20,     ' 1123 - RemoteMinPv
                0,      ' 1124 - RemoteMaxSp
                0,      ' 1125 - RemoteMaxPv
                0,      ' 1126 - ControlForce
                0,      ' 1127 - ControlForce
                1,      ' 1128 - PowerStatus
                900,      ' 1129 - ProfileSP
                850,      ' 1130 - ProfilePV
                0,      ' 1131 - RSTdelay
                0,      ' 1132 - RSTcount
                850,    ' 1133 - RSTsp
                0,      ' 1134 - RSTpv
                0,      ' 1135 - pad
                0,      ' 1136 - pad
                0,      ' 1137 - pad
                0,      ' 1138 - pad
                0       ' 1139 - pad
            }
            ' Second block starts at 1120, directly after the 20 registers of the first block
            ' (1100 to 1119).
            If Not WriteRegisterBatch(1120, 20, batch2Data) Then
                allSuccessful = False
            End If

            ' Same abort rule as after the first block; batches 3 and 4 are not sent if this
            ' fails.
            If ComPort.GetResult(0) <> 0 Then
                WriteRegisterBatchWithGaps = False
                Exit Function
            End If

            Thread.Sleep(1500)

            ' Batch 3: Registers 1140-1160
            Dim batch3Data() As Short = {
                1,      ' 1140 - CommModeRead
                1,      ' 1141 - CommModeWrite
                0,      ' 1142 - mConfig
                0,      ' 1143 - mConfig
                0,      ' 1144 - Calibration
                0,      ' 1145 - Calibration
                AscW("#"),        ' 1146 - .ChartLine1A
                0,      ' 1147 - .ChartLine1B
                1,      ' 1148 - ProfileStatus
                900,      ' 1149 - ProfileSP
                0,      ' 1150 - ProfileOSP
                0,      ' 1151 - Pad
                0,      ' 1152 - Pad
                850,      ' 1153 - ProfilePV
                0,      ' 1154 - Pad
                0,      ' 1155 - Pad
                0,      ' 1156 - Pad
                0,      ' 1157 - Pad
                0,      ' 1158 - Pad
                0       ' 1159 - Pad
            }
            ' Third block covers 1140 to 1159. Its 1146 entry is built with AscW, which yields the
            ' character's UTF-16 code as a Short-sized value.
            If Not WriteRegisterBatch(1140, 20, batch3Data) Then
                allSuccessful = False
            End If

            ' Failure here stops before batch 4 is written.
            If ComPort.GetResult(0) <> 0 Then
                WriteRegisterBatchWithGaps = False
                Exit Function
            End If
            Thread.Sleep(1500)

            ' Batch 4: Registers 1160-1180
            Dim batch4Data() As Short = {
                2,      ' 1160 - Notice
                3,      ' 1161 - ACKstate
                0,      ' 1162 - Pad
                0,      ' 1163 - Pad
                0,      ' 1164 - Pad
                0,      ' 1165 - Pad
                0,      ' 1166 - Pad
                0,      ' 1167 - Pad
                1,      ' 1168 - ProfileStatus
                900,      ' 1169 - ProfileSP
                0,      ' 1170 - ProfileOSP
                0,      ' 1171 - Pad
                0,      ' 1172 - Pad
                850,      ' 1173 - ProfilePV
                0,      ' 1174 - Pad
                0,      ' 1175 - Pad
                0,      ' 1176 - Pad
                0,      ' 1177 - Pad
                0,      ' 1178 - Pad
                0       ' 1179 - Pad
            }
            ' Last block covers 1160 to 1179.
            If Not WriteRegisterBatch(1160, 20, batch4Data) Then
                allSuccessful = False
            End If

            ' Only reached once all four result checks have passed, so the final value depends on
            ' allSuccessful alone.
            If ComPort.GetResult(0) <> 0 Then
                WriteRegisterBatchWithGaps = False
                Exit Function
            End If

            ' Update status
            WriteRegisterBatchWithGaps = allSuccessful
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Each click opens a new non-modal form with its own handler subscriptions, so several
    ''' soak-timer forms can be open at once and all of them log through the same two handlers.
    ''' </summary>
    Private Sub AddSetSoakTimerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddSoakTimerMenuItem.Click
        Try
            If Isloaded Then
                ' Create the form and subscribe to the event
                Dim form = New MainForm(Me, SetupInfoTemp)
                ' Both events feed notes into the shared DataRow and then write it to the data
                ' log.
                AddHandler form.TimerStarted, AddressOf OnTimerStarted
                AddHandler form.TimerDataCompleted, AddressOf OnTimerDataReceived
                form.Show()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds a "Soak Timer Started" note from the event's operator, job, part, serial and target
    ''' duration. Each value is prefixed by its MonitorLabel caption. The note is inserted into the
    ''' current data row at the Data_Log_Notes column, and the row is then written to the CSV log.
    ''' </summary>
    Private Sub OnTimerStarted(sender As Object, e As TimerStartedEventArgs)

        Try

            ' Notes are logged only while data logging is running.
            If Not DataTimer.Enabled Then Exit Sub

            ' Step 1: Find the column index by column name
            Dim colIndex As Integer = ViewData.DataViewerDGV.Columns.IndexOf(ViewData.DataViewerDGV.Columns("Data_Log_Notes"))

            ' Step 2: Handle file path logic
            Dim globalappdatafolder As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp")

            ' When EncryptCkBx is off, the note goes to DataLogFile's own path; when on, it goes
            ' to a same-named file under the temp DataLogTemp folder. For example,
            ' C:\Logs\oven.csv either stays C:\Logs\oven.csv or becomes
            ' <Temp>\DataLogTemp\oven.csv.
            If DataLogSettingsTemp.EncryptCkBx = False Then
                FullPath = Path.GetFullPath(DataLogFile)
                FolderPath = Path.GetDirectoryName(DataLogFile)
            Else
                FolderPath = Path.GetFullPath(globalappdatafolder)
                FullPath = FolderPath & "\" & Path.GetFileName(DataLogFile)
            End If

            ' FolderPath, FullPath and FileName2 are shared fields and are recomputed on every
            ' soak-timer event.
            FileName2 = Path.GetFileName(DataLogFile)

            ' Step 3: Parse DataRow into list
            Dim fields As String() = DataRow.Split(","c)

            ' An index equal to the field count is allowed: Insert then appends. For example,
            ' "a,b,c" with index 3 gives "a,b,c,note", and with index 1 gives "a,note,b,c",
            ' shifting later fields right.
            If colIndex >= 0 AndAlso colIndex <= fields.Length Then
                Dim fieldList As New List(Of String)(fields)
                ' Step 4: Insert formatted note into correct position
                fieldList.Insert(colIndex, "Soak Timer Started: " & SetupInfoTemp.MonitorLabel1 & ":" & e.OpID & " " & SetupInfoTemp.MonitorLabel2 & ":" & e.JobNumber & " " & SetupInfoTemp.MonitorLabel3 & ":" & e.PartNumber & " " & SetupInfoTemp.MonitorLabel4 & ":" & e.SerialNumber & " Target Duration: " & e.TargetDuration.ToString())
                ' Step 5: Rejoin into final row
                ' The field itself is replaced, so the inserted note stays in DataRow after this
                ' handler returns.
                DataRow = String.Join(",", fieldList)
            Else
                ' The row is still written below, just without the note.
                MessageBox.Show("Column not found or index out of range.")
            End If

            ' Step 6: Write the data row to file
            WriteData.CreateCSVfile(BackupPath, FullPath, HeaderRow, DataRow, DataLogSettingsTemp, StoreDataTable, ViewData, True, True, Nothing)

        Catch ex As Exception
            ' Log or handle if needed
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as OnTimerStarted, but the note is "Soak Timer Completed" and carries the actual
    ''' run time and total elapsed time. There is no Try block here, so an exception propagates to
    ''' the code that raises TimerDataCompleted.
    ''' </summary>
    Private Sub OnTimerDataReceived(sender As Object, e As TimerCompletedEventArgs)
        If DataTimer.Enabled Then
            ' Step 1: Find the column index by column name
            Dim colIndex As Integer = ViewData.DataViewerDGV.Columns.IndexOf(ViewData.DataViewerDGV.Columns("Data_Log_Notes"))

            ' Step 2: Handle file path logic
            Dim globalappdatafolder As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp")

            ' Same path choice as OnTimerStarted: the real log file when EncryptCkBx is off, the
            ' temp DataLogTemp copy when it is on.
            If DataLogSettingsTemp.EncryptCkBx = False Then
                FullPath = Path.GetFullPath(DataLogFile)
                FolderPath = Path.GetDirectoryName(DataLogFile)
            Else
                FolderPath = Path.GetFullPath(globalappdatafolder)
                FullPath = FolderPath & "\" & Path.GetFileName(DataLogFile)
            End If

            FileName2 = Path.GetFileName(DataLogFile)

            ' Step 3: Parse DataRow into list
            Dim fields As String() = DataRow.Split(","c)

            ' Index 0 puts the note first, and an index equal to the field count appends it; a
            ' negative index only shows the message.
            If colIndex >= 0 AndAlso colIndex <= fields.Length Then
                Dim fieldList As New List(Of String)(fields)
                ' Step 4: Insert formatted note into correct position
                fieldList.Insert(colIndex, "Soak Timer Completed: " & SetupInfoTemp.MonitorLabel1 & ":" & e.OpID & " " & SetupInfoTemp.MonitorLabel2 & ":" & e.JobNumber & " " & SetupInfoTemp.MonitorLabel3 & ":" & e.PartNumber & " " & SetupInfoTemp.MonitorLabel4 & ":" & e.SerialNumber & " Actual Run Time: " & e.ActualRunTime.ToString() & " Total Elapsed Time: " & e.TotalElapsedTime.ToString())

                ' Step 5: Rejoin into final row
                ' Overwrites the shared row, as OnTimerStarted does.
                DataRow = String.Join(",", fieldList)
            Else
                ' The unmodified row is still written to the log below.
                MessageBox.Show("Column not found or index out of range.")
            End If

            ' Step 6: Write the data row to file
            WriteData.CreateCSVfile(BackupPath, FullPath, HeaderRow, DataRow, DataLogSettingsTemp, StoreDataTable, ViewData, True, True, Nothing)
        End If

    End Sub
    ''' <summary>
    ''' Opens the soak-timer setup modally, so this handler waits until the dialog closes.
    ''' </summary>
    Private Sub SoakTimerSetupMenuItem_Click(sender As Object, e As EventArgs) Handles SoakTimerSetupMenuItem.Click
        If Isloaded Then
            ' Ensure the controller is initialized
            If ovenController Is Nothing Then
                ' Created once and then kept, so settings held by the controller carry over
                ' between dialogs.
                ovenController = New OvenController()
            End If

            ' Create and show the SetupForm, passing this form as the parent
            Dim settingsForm As New SetupForm(ovenController, Me, SetupInfoTemp)
            ' ShowDialog blocks input to this control until the setup form is closed; a form shown
            ' modally is not disposed by its closing, so it is disposed here (Mono's finalizer
            ' cannot dispose a form).
            settingsForm.ShowDialog()
            settingsForm.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Acts as a toggle: when IsProfileReadyToStart is True the profile sequence starts; otherwise
    ''' the same button stops it.
    ''' </summary>
    Private Sub ButtonStartProfile_Click_1(sender As Object, e As EventArgs) Handles ButtonStartProfile.Click
        Try
            ' Initialize form setup
            SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit,
                            SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' Check if profile is ready to start
            If IsProfileReadyToStart() Then
                ' Runs only after SelectForm.Used has been given the current form references.
                StartProfileSequence()
            Else
                StopProfileSequence()
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes Count registers from StartAddress with one Preset Multiple Registers request and
    ''' waits for the reply. True when the controller accepted the write.
    ''' </summary>
    Private Function WriteRegisterBatch(ByVal StartAddress As Integer, ByVal Count As Integer, ByVal Data() As Short) As Boolean
        ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), StartAddress, Count, MainStartup.UpdateRate0)
        For i = 0 To Count - 1
            ComPort.Register(0, i) = Data(i)
        Next
        ComPort.UpdateOnce(0)
        Dim Waited As Integer = 0
        While ComPort.IsBusy(0) And Waited < MainStartup.TimeoutCount
            Waited += 1
        End While
        Return Not ComPort.IsBusy(0) AndAlso ComPort.GetResult(0) = 0
    End Function

End Class
