Imports System.Threading
Imports ProfileView.ProcessEvents
Imports ProfileView.Utility.UIControlsModule
Imports ProfileView.Utility.ValidationFunctions
Imports ProfileView.ProcessData
Imports Profile.Utility.Program_Module
Imports System.Runtime.InteropServices
Imports RecordData

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    Private Function IsProfileReadyToStart() As Boolean
        ' Starting is allowed only from a finished or inactive state; any other status text,
        ' an empty label included, makes this return False.
        Dim validStatuses As String() = {"Completed", "Terminated", "Off", "Idle"}
        Return validStatuses.Contains(ProfileStatusValue1.Text)
    End Function

    Private Function ValidateProfileStart() As Boolean
        ' CheckBatch returns True when a required batch field is blank, so True here blocks
        ' the start.
        If CheckBatch() Then
            MessageBox.Show("Required batch field is blank!")
            Return False
        End If
        ' The index test has to come before SelectedItem is read, because with nothing
        ' selected SelectedItem is Nothing and ToString would throw.
        If ProfileCmBx.SelectedIndex = -1 Then
            MessageBox.Show("There is no profile selected, please select a profile before starting!")
            Return False
        End If
        ' The list can hold a placeholder entry, and choosing it counts as having no profile.
        If ProfileCmBx.SelectedItem.ToString() = "Profile Not Loaded" Then
            MessageBox.Show("There is no profile loaded, please load a profile before starting!")
            Return False
        End If
        Return True
    End Function

    Private Function HandleAuthentication() As Boolean
        ' When re-authentication is off, the operator is never prompted and the method falls
        ' through to True.
        If MainStartup.Menus.ReAuthenticationCkBx = True Then
            Login1.ShowDialog()
            ' The dialog result and the login flag must both agree, and And evaluates both
            ' sides. Login1 is disposed on either outcome, so each prompt uses it once.
            If Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True Then
                Login1.Dispose()
                Return True
            Else
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub StartProfileSequence()
        ' A paused run is refused here and must be continued with the resume button rather
        ' than restarted.
        If ProfileStatusValue1.Text = "Paused" Then
            MessageBox.Show("A Profile is Paused, Use the Resume Button to continue running the program")
            Return
        End If
        ' Running blocks a start only when LastRunState is 1; a Running status with any other
        ' LastRunState goes on to validation.
        If ProfileStatusValue1.Text = "Running" And LastRunState = 1 Then
            MessageBox.Show("A Profile is already running and in progress")
            Return
        End If
        ' Because of AndAlso, the login prompt appears only after the batch and profile checks
        ' pass.
        If ValidateProfileStart() AndAlso HandleAuthentication() Then
            Try
                ' The chart and sample rate are set up first. Next the initial readings and
                ' batch labels are captured. Then the controller is written, started and its
                ' status read back, before tracking and charting begin. If any step throws,
                ' the rest are skipped and the error is shown, but writes already made to
                ' labels or the controller stay in place.
                InitializeGraphSettings()
                StoreInitialProcessValues()
                SetupBatchInformation()
                ConfigureControllerParameters()
                StartControllerProfile()
                ReadProfileStatus()
                SetupProfileTracking()
                StartChart()
                ConfigureChartYAxisFormat()
                DurationLabel.Text = "Viewable Area Duration (Time): " & ("No Data")
            Catch ex As Exception
                MessageBox.Show("Error starting profile: " & ex.Message)
            End Try
        End If
    End Sub

    ' Extract graph initialization logic
    Private Sub InitializeGraphSettings()
        ' Set profile graph parameters
        SetProfileGraph.Parameters(Me)

        If SetupInfoTemp.BatchRunFlag Then
            ' GraphMode and SwitchGraphMode are kept in step: 1 for a batch run and 0
            ' otherwise.
            GraphMode = GraphModeEnum.Batch
            SwitchGraphMode(GraphModeEnum.Batch)
        Else
            GraphMode = GraphModeEnum.Continuous
            SwitchGraphMode(GraphModeEnum.Continuous)
        End If

        ' A zero sample rate is replaced with a default of 4 when the channel number is 0, or
        ' 5 for any other channel; a nonzero value is kept as it is.
        If SetupInfoTemp.SampleRateValue = 0 Then
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                SetupInfoTemp.SampleRateValue = 4
            Else
                SetupInfoTemp.SampleRateValue = 5
            End If
        End If

        Dim startDate = DateTime.Now
    End Sub

    ' Extract data clearing logic
    Private Sub ClearAllTrendData()
        ' Any failure while clearing is swallowed, so it never interrupts the caller.
        Try
            ' Clear chart data first
            _ChartManager?.ClearAllData()

            ' The null-conditional call skips chart clearing when there is no chart manager,
            ' but the index and time list are still reset, so new points are numbered from 0.
            DataPointIndex = 0
            DataPointTimes.Clear()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ClearTemperatureSeries()
        Dim temperatureSeries As String() = {"Zone 1", "Zone 2", "Zone 3", "Zone 4", "Zone 5", "Zone 6"}
        For Each seriesname In temperatureSeries
        Next
    End Sub

    Private Sub ClearPowerSeries()
        Dim powerSeries As String() = {"PID 1 Heat PWR", "PID 1 Cool PWR", "PID 2 Heat PWR", "PID 2 Cool PWR",
                                     "PID 3 Heat PWR", "PID 3 Cool PWR", "PID 4 Heat PWR", "PID 4 Cool PWR"}
        For Each seriesname In powerSeries
        Next
    End Sub

    Private Sub ClearSetpointSeries()
        Dim setpointSeries As String() = {"Current Setpoint", "High Band", "Low Band", "Current Setpoint 2", "High Band 2", "Low Band 2",
                                        "PID 1 Setpoint", "PID 2 Setpoint", "PID 3 Setpoint", "PID 4 Setpoint",
                                        "PID 1 Current SP", "PID 2 Current SP", "PID 3 Current SP", "PID 4 Current SP"}
        For Each seriesname In setpointSeries
        Next
    End Sub

    Private Sub ClearAnalogSeries()
        For zone = 1 To 6
            For channel = 1 To 4
            Next
        Next
    End Sub

    Private Sub ClearLimitSeries()
    End Sub

    ' Extract initial value storage
    Private Sub StoreInitialProcessValues()
        Dim lastUsedZone As Integer = 0
        InitialPV1 = ""
        InitialPV2 = ""

        ' Only the first four zone labels are scanned, and a label is skipped if it is hidden
        ' or its text contains "X".
        Dim processValues As Label() = {ZoneValue1, ZoneValue2, ZoneValue3, ZoneValue4}

        ' For example, with ZoneValue1 hidden, ZoneValue2 "350", ZoneValue3 "X" and ZoneValue4
        ' "348", InitialPV1 becomes "350" with lastUsedZone 2, zone 3 is skipped, and
        ' InitialPV2 becomes "348" before the loop exits. With only one usable zone,
        ' InitialPV2 stays "".
        For i = 0 To processValues.Length - 1
            If processValues(i).Visible AndAlso Not processValues(i).Text.Contains("X") Then
                If String.IsNullOrEmpty(InitialPV1) Then
                    InitialPV1 = processValues(i).Text
                    lastUsedZone = i + 1
                ElseIf lastUsedZone <> i + 1 AndAlso String.IsNullOrEmpty(InitialPV2) Then
                    InitialPV2 = processValues(i).Text
                    Exit For
                End If
            End If
        Next

        ' GraphStopFlag is set only after both initial values are stored.
        GraphStopFlag = True
    End Sub

    Private Sub SetupBatchInformation()
        ' With no columns or no rows, the labels and the group box are left untouched.
        If BatchInfo.Columns.Count = 0 OrElse BatchInfo.Rows.Count = 0 Then Return

        Dim batchLabels As Label() = {ScanLbl1, ScanLbl2, ScanLbl3, ScanLbl4, ScanLbl5, ScanLbl6, ScanLbl7, ScanLbl8}

        ' At most eight rows are shown. With ten rows the bound is Math.Min(9, 7) = 7, so rows
        ' 0 to 7 fill ScanLbl1 to ScanLbl8.
        For i As Integer = 0 To Math.Min(BatchInfo.Rows.Count - 1, batchLabels.Length - 1)
            ' Column 1 holds the value and column 0 its caption. A blank value leaves that
            ' label's text and visibility unchanged.
            If BatchInfo.Rows(i).Item(1).ToString() <> "" Then
                Select Case i
                    ' The first two rows get fixed captions in place of the caption from
                    ' column 0.
                    Case 0 : batchLabels(i).Text = $"Operator: {BatchInfo.Rows(i).Item(1).ToString()}"
                    Case 1 : batchLabels(i).Text = $"Unload Operator: {BatchInfo.Rows(i).Item(1).ToString()}"
                    Case Else : batchLabels(i).Text = $"{BatchInfo.Rows(i).Item(0).ToString()} {BatchInfo.Rows(i).Item(1).ToString()}"
                End Select
                batchLabels(i).Visible = True
            End If
        Next
        ' The box is shown if any of the eight labels has text. Labels are never cleared here,
        ' so this includes text a label already had before this run.
        If batchLabels.Any(Function(lbl) Not String.IsNullOrEmpty(lbl.Text)) Then
            BatchGrpBx.Visible = True
        Else
            BatchGrpBx.Visible = False
        End If

    End Sub

    Private Sub ConfigureControllerParameters()
        ' Integer.Parse throws on blank or non-numeric text. That exception ends the start
        ' sequence in its catch after the batch labels were already set and before any
        ' controller write.
        Dim startingStep As Integer = Integer.Parse(StartStepTxBx.Text)

        ' The profile is re-selected by ProfileID first, so the F4 branch reads the matching
        ' SelectedIndex.
        If ProfileID IsNot Nothing Then
            SetProfileSelection()
        End If

        ' Each channel number range picks one controller write routine, and values outside 0,
        ' 1 to 3, 9 to 11 and 20 write nothing.
        Select Case SetupInfoTemp.F4ChannelNumber
            Case 0 : ConfigureWELVIMEXController(startingStep)
            Case 1 To 3 : ConfigureF4Controller(startingStep)
            Case 9 To 11 : ConfigurePMController()
            Case 20 : ConfigureMCT4Controller()
        End Select
    End Sub

    Private Sub SetProfileSelection()
        For i = 0 To ProfileCmBx.Items.Count - 1
            ' The first item whose text equals ProfileID is selected; if none matches, the
            ' selection stays as it was.
            If ProfileCmBx.Items(i).ToString() = ProfileID Then
                ProfileCmBx.SelectedIndex = i
                ' Setting SelectedIndex from code does not raise SelectionChangeCommitted, so
                ' it is fired here explicitly.
                FireSelectionChangeCommitted()
                Exit For
            End If
        Next
    End Sub

    Private Sub ConfigureWELVIMEXController(startingStep As Integer)
        ' Each write presets one register on the controller at NetworkAddr and loads the value
        ' into slot 0. It then sends that value once and waits for communication to report OK
        ' before the next register is touched.
        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 16560, MainStartup.UpdateRate0)
        ComPort.Register(0, 0) = CShort(startingStep)
        ComPort.UpdateOnce(0)
        WaitFor.F4CommOK(ComPort)

        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 16562, MainStartup.UpdateRate0)
        ComPort.Register(0, 0) = 1782
    End Sub

    Private Sub ConfigureF4Controller(startingStep As Integer)
        ' The profile number is one-based, so the third list entry, at index 2, is sent as 3.
        Dim pnum As Short = CShort(ProfileCmBx.SelectedIndex + 1)
        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4000, MainStartup.UpdateRate0)
        ComPort.Register(0, 0) = pnum
        ComPort.UpdateOnce(0)
        WaitFor.F4CommOK(ComPort)

        ' The starting step from StartStepTxBx is sent second, only after the profile number
        ' write has been confirmed.
        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4001, MainStartup.UpdateRate0)
        ComPort.Register(0, 0) = CShort(startingStep)
        ComPort.UpdateOnce(0)
        WaitFor.F4CommOK(ComPort)

        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4002, MainStartup.UpdateRate0)
        ComPort.Register(0, 0) = 5
        StopStartFlag = Nothing
    End Sub


End Class
