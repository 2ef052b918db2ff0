Option Strict Off
Option Explicit On

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl




    ''' <summary>
    ''' Takes a value from the on-screen keyboard and writes it to channel 3. It then reads the
    ''' register back to refresh the displayed setpoint and logs an audit entry. Any exception is
    ''' caught with no message, leaving the screen as it was.
    ''' </summary>
    Private Sub SPBtn3_Click(sender As Object, e As EventArgs) Handles SPBtn3.Click
        Try
            Dim value As Single

            ' SelectForm.Used receives this control and every shared reference before the keyboard
            ' opens. The channel 4, pause and play handlers start with the same call.
            SelectForm.Used(MyBase.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' Clearing the display first means an empty result after the dialog closes counts as
            ' no entry, which skips every write.
            Keyboard1.Display1.Text = ""
            Keyboard1.ShowDialog()
            ' Read after the dialog closes but before any write, so it holds the label text from
            ' before this change.
            TempValue = SP3Value.Text
            'find out whether return value is a valid numeric value
            If Not Single.TryParse(Keyboard1.Display1.Text, value) Then
                'Value is not numeric, so treat it as no entry.
                Keyboard1.Display1.Text = ""
            End If
            ' On an empty entry the keyboard is only disposed: nothing is sent and no audit entry
            ' is made.
            If Keyboard1.Display1.Text = "" Then
                Keyboard1.Dispose()
            Else

                ' "Auto" in the mode label or "Off" on the auto button selects the setpoint
                ' register. Any other state writes the same value to the manual power register.
                If Control.CMode3Label.Text = "Auto" Or Control.Auto3Btn.Text = "Off" Then
                    ' A preset with count 2 sends one float across two 16-bit registers starting
                    ' at SetPoint3Addr. The value goes into Float(0, 0) after the request is set
                    ' up, and UpdateOnce sends it.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, SetPoint3Addr, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = value
                    ComPort.UpdateOnce(0)
                    Dim g As Integer = 0
                    ' Polls IsBusy and counts passes up to MainStartup.TimeoutCount. Reaching the
                    ' count shows error 105 and sets CommError, which also ends the loop. For
                    ' example, with a count of 1000 and a reply seen on pass 10, g ends at 10.
                    Do While ComPort.IsBusy(0) And g < MainStartup.TimeoutCount And Not CommError
                        g += 1
                        If g = MainStartup.TimeoutCount Then
                            MessageBox.Show("105-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    Loop
                    ' A reply before the limit clears any earlier CommError.
                    If g < MainStartup.TimeoutCount Then
                        CommError = False
                    End If

                    ' A GetResult of 0 means the write exchange finished without error. Only then
                    ' is the register read back, so the label shows what the controller holds
                    ' rather than what was typed.
                    If ComPort.GetResult(0) = 0 Then

                        'Read the configuration from the Controller

                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, SetPoint3Addr, 2, MainStartup.UpdateRate0)
                        ' The read uses the same address and count, so after this exchange the
                        ' controller's float is in Float(0, 0).
                        ComPort.UpdateOnce(0)
                        Dim j As Integer = 0
                        Do While ComPort.IsBusy(0) And g < MainStartup.TimeoutCount And Not CommError
                            j += 1
                            If j = MainStartup.TimeoutCount Then
                                MessageBox.Show("106-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                                CommError = True
                            End If
                        Loop
                        If j < MainStartup.TimeoutCount Then
                            CommError = False
                        End If
                        ' Formats with one decimal and appends the channel 3 unit; for example,
                        ' 72.46 with unit "F" becomes "72.5F". ControlSP3 keeps the same text.
                        Control.ClosedLoopSP3.Text = String.Concat(String.Format("{0:0.0}", ComPort.Float(0, 0)), SetupInfoTemp.Unit3)
                        ControlSP3 = Control.ClosedLoopSP3.Text
                    End If

                Else

                    ' Manual path: the same write-then-read sequence against ManualPwrAddr3, with
                    ' errors 107 and 108. The read-back value is still shown in ClosedLoopSP3.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ManualPwrAddr3, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = value
                    ComPort.UpdateOnce(0)
                    Dim g As Integer = 0
                    Do While ComPort.IsBusy(0) And g < MainStartup.TimeoutCount And Not CommError
                        g += 1
                        If g = MainStartup.TimeoutCount Then
                            MessageBox.Show("107-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    Loop
                    If g < MainStartup.TimeoutCount Then
                        CommError = False
                    End If
                    If ComPort.GetResult(0) = 0 Then

                        'Read the configuration from the Controller

                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ManualPwrAddr3, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim h As Integer = 0
                        Do While ComPort.IsBusy(0) And h < MainStartup.TimeoutCount And Not CommError
                            h += 1
                            If h = MainStartup.TimeoutCount Then
                                MessageBox.Show("108-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                                CommError = True
                            End If
                        Loop
                        If h < MainStartup.TimeoutCount Then
                            CommError = False
                        End If
                        Control.ClosedLoopSP3.Text = String.Concat(String.Format("{0:0.0}", ComPort.Float(0, 0)), SetupInfoTemp.Unit3)
                        ControlSP3 = Control.ClosedLoopSP3.Text
                    End If
                End If

                ' Logged only when the last request reported success, with the read-back text
                ' shown in ClosedLoopSP3 as the after value.
                If ComPort.GetResult(0) = 0 Then
                    AddAudit.Controller(Me, TempValue, Control.ClosedLoopSP3.Text, "Changed Setpoint 3", SetupInfoTemp, DataLogSettingsTemp)
                End If
                Keyboard1.Dispose()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Channel 4 counterpart of the channel 3 handler. It tests CMode4Label and Auto4Btn, writes to
    ''' SetPoint4Addr or ManualPwrAddr4, and uses error codes 101 to 104. It reads back into
    ''' ClosedLoopSP4 with Unit4 and logs "Changed Setpoint 4".
    ''' </summary>
    Private Sub SPBtn4_Click(sender As Object, e As EventArgs) Handles SPBtn4.Click
        Try
            Dim value As Single

            SelectForm.Used(MyBase.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Keyboard1.Display1.Text = ""
            Keyboard1.ShowDialog()
            TempValue = SP4Value.Text
            'find out whether return value is a valid numeric value
            If Not Single.TryParse(Keyboard1.Display1.Text, value) Then
                'Value is not numeric, so treat it as no entry.
                Keyboard1.Display1.Text = ""
            End If
            If Keyboard1.Display1.Text = "" Then
                Keyboard1.Dispose()
            Else
                ' Same mode rule as channel 3: Auto or an "Off" button means setpoint, anything
                ' else means manual power.
                If Control.CMode4Label.Text = "Auto" Or Control.Auto4Btn.Text = "Off" Then

                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, SetPoint4Addr, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = value
                    ComPort.UpdateOnce(0)
                    Dim g As Integer = 0
                    ' Errors 101 and 102 belong to the setpoint path, and 103 and 104 to the
                    ' manual path, so a message shows which exchange stalled.
                    Do While ComPort.IsBusy(0) And g < MainStartup.TimeoutCount And Not CommError
                        g += 1
                        If g = MainStartup.TimeoutCount Then
                            MessageBox.Show("101-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    Loop
                    If g < MainStartup.TimeoutCount Then
                        CommError = False
                    End If
                    If ComPort.GetResult(0) = 0 Then

                        'Read the configuration from the Controller

                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, SetPoint4Addr, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim j As Integer = 0
                        Do While ComPort.IsBusy(0) And g < MainStartup.TimeoutCount And Not CommError
                            j += 1
                            If j = MainStartup.TimeoutCount Then
                                MessageBox.Show("102-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                                CommError = True
                            End If
                        Loop
                        If j < MainStartup.TimeoutCount Then
                            CommError = False
                        End If
                        ' Same one-decimal format as channel 3, with Unit4 appended.
                        Control.ClosedLoopSP4.Text = String.Concat(String.Format("{0:0.0}", ComPort.Float(0, 0)), SetupInfoTemp.Unit4)
                        ControlSP4 = Control.ClosedLoopSP4.Text
                    End If

                Else

                    ' Manual path for channel 4: the value is written to ManualPwrAddr4, then read
                    ' back into the setpoint label.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ManualPwrAddr4, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = value
                    ComPort.UpdateOnce(0)
                    Dim g As Integer = 0
                    Do While ComPort.IsBusy(0) And g < MainStartup.TimeoutCount And Not CommError
                        g += 1
                        If g = MainStartup.TimeoutCount Then
                            MessageBox.Show("103-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    Loop
                    If g < MainStartup.TimeoutCount Then
                        CommError = False
                    End If
                    If ComPort.GetResult(0) = 0 Then

                        'Read the configuration from the Controller

                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ManualPwrAddr4, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim h As Integer = 0
                        Do While ComPort.IsBusy(0) And h < MainStartup.TimeoutCount And Not CommError
                            h += 1
                            If h = MainStartup.TimeoutCount Then
                                MessageBox.Show("104-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                                CommError = True
                            End If
                        Loop
                        If h < MainStartup.TimeoutCount Then
                            CommError = False
                        End If
                        Control.ClosedLoopSP4.Text = String.Concat(String.Format("{0:0.0}", ComPort.Float(0, 0)), SetupInfoTemp.Unit4)
                        ControlSP4 = Control.ClosedLoopSP4.Text
                    End If
                End If

                ' Logged only after success, as on channel 3.
                If ComPort.GetResult(0) = 0 Then
                    AddAudit.Controller(Me, TempValue, Control.ClosedLoopSP4.Text, "Changed Setpoint 4", SetupInfoTemp, DataLogSettingsTemp)
                End If
                Keyboard1.Dispose()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets both the manager's and this control's pause flags and starts an empty buffer. Points
    ''' arriving during the pause are then kept apart from the chart.
    ''' </summary>
    Private Sub PauseBtn_Click_1(sender As Object, e As EventArgs)
        If Isloaded Then
            Try
                SelectForm.Used(MyBase.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                Dim totalPointsNeeded As Integer = 0

                ' Pause the chart in the ChartManager.
                ChartManager.IsPaused = True

                If (totalPointsNeeded = 0) Then
                    ' Set the pause flag to true.
                    IsChartPaused = True

                    ' Clear the list of buffered data. It will be used to store the
                    ' data that arrives while the chart is paused.
                    BufferedDataPoints.Clear()

                    ' Swap the data buttons and the extra buttons on the GUI.
                    StopRecordBtn.Hide()
                    RecordingBtn.Show()
                    ' Status label and button swap here are the reverse of the play handler's.
                    GraphStatLbl.Text = "Paused"
                    GraphStatLbl.BackColor = Color.Yellow
                End If
            Catch ex As Exception
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Clears both pause flags and discards any buffered points. Readings taken during the pause
    ''' are not added to the chart.
    ''' </summary>
    Private Sub PlayBtn_Click_1(sender As Object, e As EventArgs)
        If Isloaded Then
            Try
                SelectForm.Used(MyBase.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                ' Set the ChartManager.IsPaused flag to false to resume displaying of new
                ' data values on the series.
                ChartManager.IsPaused = False

                ' Set the pause state flag to false.
                IsChartPaused = False

                ' Discard the data buffered while the chart was paused.
                If (BufferedDataPoints.Count > 0) Then
                    BufferedDataPoints.Clear()
                End If

                ' Swap the chart recording button back to the extra GUI buttons.
                StopRecordBtn.Show()
                RecordingBtn.Hide()
                ' Restores the trending status and button layout set before the pause.
                GraphStatLbl.Text = "Trending"
                GraphStatLbl.BackColor = Color.Lime

            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Routes one reading: dropped when frozen, buffered when paused, otherwise sent to the chart.
    ''' Frozen is checked first, so it wins over paused. xValue is kept only in buffered points; the
    ''' live path plots yValue against the current time.
    ''' </summary>
    Private Sub AddNumericDataPointToChart(seriesName As String, xValue As Integer, yValue As Double)

        Try


            ' When functionality is frozen, don't add new values to the chart.
            If IsChartFrozen Then
                Return
            End If

            ' Get the current time
            Dim timeStamp = DateTime.Now

            ' Check the IsChartPaused flag to determine whether or not data need to be
            ' buffered.
            If IsChartPaused Then

                ' Buffer the data point as the user has paused the chart.
                Dim newPoint = New BufferedDataPoint(seriesName, xValue, yValue.ToString(), timeStamp)
                ' A buffered point stores yValue as text and the time it arrived, not the time
                ' play is pressed.
                BufferedDataPoints.Add(newPoint)

            Else

                ' Add a new data point to the chart using the specified name, y value
                ' and timestamp.
                ChartManager?.AddDataPoint(seriesName, yValue, timeStamp)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A second click brings the existing window forward instead of opening another. After the
    ''' window is closed, a new one is built from the current VariableDataTable, SetupInfoTemp and
    ''' Filename.
    ''' </summary>
    Private Sub RemoteControlMenuItem_Click(sender As Object, e As EventArgs) Handles RemoteControlMenuItem.Click
        If _variablesForm IsNot Nothing AndAlso Not _variablesForm.IsDisposed Then
            _variablesForm.BringToFront()
            Return
        End If

        _variablesForm = New Variables(VariableDataTable, Me, SetupInfoTemp, Filename)
        _variablesForm.Show()
    End Sub

    ''' <summary>
    ''' Loads the chosen profile into the controller. The write sequence depends on
    ''' SetupInfoTemp.F4ChannelNumber: 20 refuses any choice, 0 writes one register, 1 to 3 write
    ''' three, and every other value takes the PM path. Loading is refused while the status label
    ''' reads "Running" or "Paused".
    ''' </summary>
    Public Sub ProfileCmBx_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ProfileCmBx.SelectionChangeCommitted
        Dim F4Rownumber As Integer = 0
        Dim ProfileNum As Short = 0
        Try
            If Isloaded Then
                ' For channel number 20 the combo is forced back to its first item and nothing is
                ' written.
                If SetupInfoTemp.F4ChannelNumber = 20 Then
                    If ProfileCmBx.SelectedIndex <> 0 Then
                        ProfileCmBx.SelectedIndex = 0
                    End If
                Else
                    ' Set for every channel number except 20, before the running check, so it is
                    ' True even when the load is refused.
                    MainStartup.LocalProfileFlag = True
                    If ProfileStatusValue1.Text <> "Running" And ProfileStatusValue1.Text <> "Paused" Then
                        F4ProfileLoaded = True
                        F4Rownumber = SetupInfoTemp.WELVIMEXRowNumber
                        ' Text before the first colon is taken as the profile number; for example,
                        ' "3:Soak" gives 3. A non-numeric prefix throws, and the empty Catch ends
                        ' the handler before any register is written.
                        ProfileNum = CType(ProfileCmBx.SelectedItem.ToString().Split(":"c)(0), Short)
                        ActiveProfile = ProfileNum
                        StartStepTxBx.Text = "1"
                        ' Stores the full item text in the ActiveProfile cell of row WELVIMEXRowNumber
                        ' of the startup grid.
                        MainStartup.DataGridView1.Rows(F4Rownumber).Cells("ActiveProfile").Value = ProfileCmBx.SelectedItem.ToString()
                        F4ProfileIsZero = False

                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            ' Channel 0 path: one register write of the profile number at a fixed
                            ' address, with UpdateRate0 as the last argument.
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 16558, MainStartup.UpdateRate0)
                            ComPort.Register(0, 0) = ProfileNum
                            ComPort.UpdateOnce(0)
                            If WaitFor.F4CommOK(ComPort) = True Then
                                'Set all other Active Profile 'True back to 'False

                            End If
                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                            ' Profiles 1 to 40 map to 3500 + 10 × (n − 1); for example, 40 gives
                            ' 3890. Profile 0 maps to 3500 and sets F4ProfileIsZero. Numbers above
                            ' 40 leave CurrentProfileAddr unchanged.
                            Select Case ProfileNum   'F4 profile stat addr is same for all ch. ch2 is 3500
                                Case 0   ' Just used to reset all profile active values to False
                                    F4ProfileIsZero = True
                                    CurrentProfileAddr = 3500   'Does not matter F4 is waiting to be told what profile to use
                                Case 1
                                    CurrentProfileAddr = 3500
                                Case 2
                                    CurrentProfileAddr = 3510
                                Case 3
                                    CurrentProfileAddr = 3520
                                Case 4
                                    CurrentProfileAddr = 3530
                                Case 5
                                    CurrentProfileAddr = 3540
                                Case 6
                                    CurrentProfileAddr = 3550
                                Case 7
                                    CurrentProfileAddr = 3560
                                Case 8
                                    CurrentProfileAddr = 3570
                                Case 9
                                    CurrentProfileAddr = 3580
                                Case 10
                                    CurrentProfileAddr = 3590
                                Case 11
                                    CurrentProfileAddr = 3600
                                Case 12
                                    CurrentProfileAddr = 3610
                                Case 13
                                    CurrentProfileAddr = 3620
                                Case 14
                                    CurrentProfileAddr = 3630
                                Case 15
                                    CurrentProfileAddr = 3640
                                Case 16
                                    CurrentProfileAddr = 3650
                                Case 17
                                    CurrentProfileAddr = 3660
                                Case 18
                                    CurrentProfileAddr = 3670
                                Case 19
                                    CurrentProfileAddr = 3680
                                Case 20
                                    CurrentProfileAddr = 3690
                                Case 21
                                    CurrentProfileAddr = 3700
                                Case 22
                                    CurrentProfileAddr = 3710
                                Case 23
                                    CurrentProfileAddr = 3720
                                Case 24
                                    CurrentProfileAddr = 3730
                                Case 25
                                    CurrentProfileAddr = 3740
                                Case 26
                                    CurrentProfileAddr = 3750
                                Case 27
                                    CurrentProfileAddr = 3760
                                Case 28
                                    CurrentProfileAddr = 3770
                                Case 29
                                    CurrentProfileAddr = 3780
                                Case 30
                                    CurrentProfileAddr = 3790
                                Case 31
                                    CurrentProfileAddr = 3800
                                Case 32
                                    CurrentProfileAddr = 3810
                                Case 33
                                    CurrentProfileAddr = 3820
                                Case 34
                                    CurrentProfileAddr = 3830
                                Case 35
                                    CurrentProfileAddr = 3840
                                Case 36
                                    CurrentProfileAddr = 3850
                                Case 37
                                    CurrentProfileAddr = 3860
                                Case 38
                                    CurrentProfileAddr = 3870
                                Case 39
                                    CurrentProfileAddr = 3880
                                Case 40
                                    CurrentProfileAddr = 3890
                            End Select
                            ' Three single-register writes run in order, each waited on through
                            ' WaitFor.F4CommOK before the next: ProfileNum, then 1, then 0. Each
                            ' passes 25 as the last argument instead of UpdateRate0, and the wait
                            ' results lead to no further action.
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4000, 25)
                            ComPort.Register(0, 0) = ProfileNum
                            ComPort.UpdateOnce(0)
                            If WaitFor.F4CommOK(ComPort) = True Then

                            End If
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4001, 25)
                            ComPort.Register(0, 0) = 1
                            ComPort.UpdateOnce(0)
                            If WaitFor.F4CommOK(ComPort) = True Then

                            End If

                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 25, 25)
                            ComPort.Register(0, 0) = 0
                            ComPort.UpdateOnce(0)
                            If WaitFor.F4CommOK(ComPort) = True Then

                            End If
                        Else
                            ' On the PM path the combo index, not the parsed number, picks the
                            ' value. Index 0 writes 1, indexes 1 to 3 write 10, 20 and 30, and any
                            ' other index writes 0.
                            Dim PmActiveProfileValue As Integer = 0

                            Select Case ProfileCmBx.SelectedIndex
                                Case 0
                                    PmActiveProfileValue = 1
                                    PMProfileNumber = 1
                                Case 1
                                    PmActiveProfileValue = 10
                                    PMProfileNumber = 2
                                Case 2
                                    PmActiveProfileValue = 20
                                    PMProfileNumber = 3
                                Case 3
                                    PmActiveProfileValue = 30
                                    PMProfileNumber = 4
                            End Select
                            ' The step label restarts at 1, as the start step box does above for
                            ' the other paths.
                            StepNumber.Text = "1"
                            ' Target address is ProfileStartAddr plus SetupInfoTemp.RuiOffset,
                            ' written once and waited on like the other paths.
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ProfileStartAddr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                            ComPort.Register(0, 0) = PmActiveProfileValue
                            ComPort.UpdateOnce(0)
                            If WaitFor.F4CommOK(ComPort) = True Then

                            End If
                        End If

                    Else
                        ' Refused load: no register is written and the combo keeps its new
                        ' selection.
                        MessageBox.Show("Profile cannot be loaded and made the Active Profile!  Current Active Profile is Running or Paused.  Please stop the current running Profile then load a new Profile.")
                    End If
                    ' Cleared after both a load and a refusal, so F4ProfileLoaded is True only
                    ' while this handler runs; an exception earlier skips this reset.
                    F4ProfileLoaded = False
                End If
            End If

        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Plots a value that arrives as text, such as a setpoint read from the controller. Text that
    ''' is not a number is not plotted.
    ''' </summary>
    Private Sub AddDataPointToChart(seriesName As String, xValue As Integer, yValue As String)
        Dim value As Double
        If Double.TryParse(yValue, value) Then AddNumericDataPointToChart(seriesName, xValue, value)
    End Sub

End Class
