Imports System.IO.Ports
Imports System.Security
Imports ChartDirector
Imports MQTTnet
Imports System.Net.Http
Imports Profile.Utility.Main1
Imports Profile.Utility.SelectForm
Imports System.Data.SQLite
Imports System.Net.Mail
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports Profile.Utility.RockwellModbusMaster
Imports PdfSharpCore.Drawing
Imports MQTTnet.Formatter
Imports MQTTnet.Protocol
Imports MQTTnet.Extensions.ManagedClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DataBase

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Switches controller events 5 to 8 on or off over Modbus when their toggles are clicked, and
    ''' starts, stops and pauses trend recording for the live chart. Each toggle handler logs a note
    ''' and an audit entry, stages a single-register write on ComPort slot 0, waits on IsBusy with a
    ''' counted loop, calls UpdateOnce, waits again, and retries once at the offset address when the
    ''' result is 10. The shared CommError flag links these waits: a wait that runs out sets it, and
    ''' while it is set later waits are skipped. Recording keeps _isChartRecording,
    ''' _currentTrendSessionId (-1 means none) and _chartRecordStartTime in step with ChartManager.
    ''' A session must be started before it can be stopped, and stopping either finalizes it under a
    ''' chosen name or deletes it.
    ''' </summary>
    Private Sub Toggle5_Click(sender As Object, e As EventArgs) Handles Toggle5.Click

        ' This call runs before the read-only check, so it happens on every click, including
        ' clicks that end up writing nothing.
        Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' Channel 20 writes even when ReadOnly5 is set. For any other channel, a read-only event
        ' sends nothing to the controller and writes no audit entry.
        If SetupInfoTemp.ReadOnly5 = False Or SetupInfoTemp.F4ChannelNumber = 20 Then

            'Build Message Here indicating who turned manual operation off or other events , copy to system log
            If DataTimer.Enabled = True Then AddUser.Note(SetupInfoTemp.EventText5.Replace(vbLf, " ") + " Changed by User", Me, ViewData, DataLogSetup, DataLogSettingsTemp)

            ' The audit entry is written before any register traffic, so it records the request
            ' even if the Modbus exchange later times out.
            If Toggle5.Checked = True Then
                AddAudit.Controller(Me, "NA", "NA", "Event 5 Set On", SetupInfoTemp, DataLogSettingsTemp)
            Else
                AddAudit.Controller(Me, "NA", "NA", "Event 5 Set Off", SetupInfoTemp, DataLogSettingsTemp)
            End If

            ' This branch is taken for channel 0 or a channel strictly between 9 and 11, which is
            ' 10 for a whole number. These channels address the event at Event5Addr plus RuiOffset
            ' and use a different on/off value pair from the other channels.
            If SetupInfoTemp.F4ChannelNumber = 0 Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
                ' The register write is staged first, and its value is put into Register(0, 0)
                ' just after. Both happen before the busy wait and UpdateOnce.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event5Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                If Toggle5.Checked = True Then
                    ' On is written as 62 and off as 63 here. The other branch writes 0 for on and
                    ' 1 for off.
                    ComPort.Register(0, 0) = 62
                Else
                    ComPort.Register(0, 0) = 63
                End If
            Else
                ' Other channels use the bare Event5Addr with no RuiOffset added.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event5Addr, MainStartup.UpdateRate0)
                If Toggle5.Checked = True Then
                    ComPort.Register(0, 0) = 0
                Else
                    ComPort.Register(0, 0) = 1
                End If
            End If
            ' The loop spins with no sleep until slot 0 is no longer busy. For example, with
            ' TimeoutCount 500 and a port that stays busy, Count reaches 500, the message box is
            ' shown once, CommError is set, and the loop ends.
            Dim Count As Integer = 0
            While (ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount And CommError = False)
                Count = Count + 1
                If Count = MainStartup.TimeoutCount Then
                    MessageBox.Show("27-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            End While
            ' This clears CommError when the port freed up in time. If CommError was already set
            ' on entry, the loop never runs and Count stays 0, so the flag is cleared here as
            ' well.
            If Count < MainStartup.TimeoutCount Then CommError = False
            ' UpdateOnce is called only after the first wait, and a second wait with its own
            ' message code follows it.
            ComPort.UpdateOnce(0)
            Count = 0
            While (ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount And CommError = False)
                Count = Count + 1
                If Count = MainStartup.TimeoutCount Then
                    MessageBox.Show("28-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            End While
            If CommError = True Then Exit Sub
            If Count < MainStartup.TimeoutCount Then CommError = False
            Dim Result0 As Short
            ' Zero ends the handler silently. Only 10 leads to a retry, and any other nonzero
            ' result also ends the handler with no message.
            Result0 = ComPort.GetResult(0)
            If Result0 <> 0 Then
                If 10 = Result0 Then
                    ' The retry always uses Event5Addr plus RuiOffset, even when the first attempt
                    ' used the bare address. It does not set Register(0, 0) again, and it calls
                    ' UpdateOnce with no wait before it.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event5Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    Count = 0
                    While (ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount And CommError = False)
                        Count = Count + 1
                        If Count = MainStartup.TimeoutCount Then
                            MessageBox.Show("29-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                            CommError = True
                        End If
                    End While
                    If Count < MainStartup.TimeoutCount Then CommError = False
                    Dim Result1 As Short
                    Result1 = ComPort.GetResult(0)
                    If Result1 <> 0 Then
                        Result1 = Result1
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same sequence as Toggle5_Click for event 6, using ReadOnly6, EventText6 and
    ''' Event6Addr. Message codes 27 to 29 are shared by all four toggles, so they name the step
    ''' that timed out, not the event.
    ''' </summary>
    Private Sub Toggle6_Click(sender As Object, e As EventArgs) Handles Toggle6.Click

        Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If SetupInfoTemp.ReadOnly6 = False Or SetupInfoTemp.F4ChannelNumber = 20 Then

            'Build Message Here indicating who turned manual operation off or other events , copy to system log
            If DataTimer.Enabled = True Then AddUser.Note(SetupInfoTemp.EventText6.Replace(vbLf, " ") + " Changed by User", Me, ViewData, DataLogSetup, DataLogSettingsTemp)

            If Toggle6.Checked = True Then
                AddAudit.Controller(Me, "NA", "NA", "Event 6 Set On", SetupInfoTemp, DataLogSettingsTemp)
            Else
                AddAudit.Controller(Me, "NA", "NA", "Event 6 Set Off", SetupInfoTemp, DataLogSettingsTemp)
            End If

            ' This is the same channel test as for event 5: channel 0 or 10 adds RuiOffset and
            ' writes 62/63, while other channels write 0/1 at the bare address.
            If SetupInfoTemp.F4ChannelNumber = 0 Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event6Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                If Toggle6.Checked = True Then
                    ComPort.Register(0, 0) = 62
                Else
                    ComPort.Register(0, 0) = 63
                End If
            Else
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event6Addr, MainStartup.UpdateRate0)
                If Toggle6.Checked = True Then
                    ComPort.Register(0, 0) = 0
                Else
                    ComPort.Register(0, 0) = 1
                End If
            End If
            ' This is the same counted busy wait bounded by MainStartup.TimeoutCount. A timeout
            ' sets CommError, which makes the following waits skip.
            Dim Count As Integer = 0
            While (ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount And CommError = False)
                Count = Count + 1
                If Count = MainStartup.TimeoutCount Then
                    MessageBox.Show("27-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            End While
            If Count < MainStartup.TimeoutCount Then CommError = False
            ComPort.UpdateOnce(0)
            Count = 0
            While (ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount And CommError = False)
                Count = Count + 1
                If Count = MainStartup.TimeoutCount Then
                    MessageBox.Show("28-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            End While
            If CommError = True Then Exit Sub
            If Count < MainStartup.TimeoutCount Then CommError = False
            Dim Result0 As Short
            Result0 = ComPort.GetResult(0)
            If Result0 <> 0 Then
                ' A result of 10 leads to one retry at Event6Addr plus RuiOffset, whichever
                ' address the first write used.
                If 10 = Result0 Then
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event6Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    Count = 0
                    While (ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount And CommError = False)
                        Count = Count + 1
                        If Count = MainStartup.TimeoutCount Then
                            MessageBox.Show("29-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                            CommError = True
                        End If
                    End While
                    If Count < MainStartup.TimeoutCount Then CommError = False
                    Dim Result1 As Short
                    Result1 = ComPort.GetResult(0)
                    If Result1 <> 0 Then
                        Result1 = Result1
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same sequence as Toggle5_Click for event 7, using ReadOnly7, EventText7 and
    ''' Event7Addr.
    ''' </summary>
    Private Sub Toggle7_Click(sender As Object, e As EventArgs) Handles Toggle7.Click

        Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If SetupInfoTemp.ReadOnly7 = False Or SetupInfoTemp.F4ChannelNumber = 20 Then

            'Build Message Here indicating who turned manual operation off or other events , copy to system log
            If DataTimer.Enabled = True Then AddUser.Note(SetupInfoTemp.EventText7.Replace(vbLf, " ") + " Changed by User", Me, ViewData, DataLogSetup, DataLogSettingsTemp)

            If Toggle7.Checked = True Then
                AddAudit.Controller(Me, "NA", "NA", "Event 7 Set On", SetupInfoTemp, DataLogSettingsTemp)
            Else
                AddAudit.Controller(Me, "NA", "NA", "Event 7 Set Off", SetupInfoTemp, DataLogSettingsTemp)
            End If

            ' Channel 0 or 10 adds RuiOffset and writes 62/63. Other channels write 0/1 at the
            ' bare Event7Addr.
            If SetupInfoTemp.F4ChannelNumber = 0 Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event7Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                If Toggle7.Checked = True Then
                    ComPort.Register(0, 0) = 62
                Else
                    ComPort.Register(0, 0) = 63
                End If
            Else
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event7Addr, MainStartup.UpdateRate0)
                If Toggle7.Checked = True Then
                    ComPort.Register(0, 0) = 0
                Else
                    ComPort.Register(0, 0) = 1
                End If
            End If
            Dim Count As Integer = 0
            While (ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount And CommError = False)
                Count = Count + 1
                If Count = MainStartup.TimeoutCount Then
                    MessageBox.Show("27-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            End While
            If Count < MainStartup.TimeoutCount Then CommError = False
            ComPort.UpdateOnce(0)
            Count = 0
            While (ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount And CommError = False)
                Count = Count + 1
                If Count = MainStartup.TimeoutCount Then
                    MessageBox.Show("28-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            End While
            If CommError = True Then Exit Sub
            If Count < MainStartup.TimeoutCount Then CommError = False
            Dim Result0 As Short
            Result0 = ComPort.GetResult(0)
            If Result0 <> 0 Then
                ' The retry for result 10 reuses the value already staged in Register(0, 0) and
                ' always targets the offset address.
                If 10 = Result0 Then
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event7Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    Count = 0
                    While (ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount And CommError = False)
                        Count = Count + 1
                        If Count = MainStartup.TimeoutCount Then
                            MessageBox.Show("29-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                            CommError = True
                        End If
                    End While
                    If Count < MainStartup.TimeoutCount Then CommError = False
                    Dim Result1 As Short
                    Result1 = ComPort.GetResult(0)
                    If Result1 <> 0 Then
                        Result1 = Result1
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same sequence as Toggle5_Click for event 8, using ReadOnly8, EventText8 and
    ''' Event8Addr.
    ''' </summary>
    Private Sub Toggle8_Click(sender As Object, e As EventArgs) Handles Toggle8.Click

        Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If SetupInfoTemp.ReadOnly8 = False Or SetupInfoTemp.F4ChannelNumber = 20 Then

            'Build Message Here indicating who turned manual operation off or other events , copy to system log
            If DataTimer.Enabled = True Then AddUser.Note(SetupInfoTemp.EventText8.Replace(vbLf, " ") + " Changed by User", Me, ViewData, DataLogSetup, DataLogSettingsTemp)

            If Toggle8.Checked = True Then
                AddAudit.Controller(Me, "NA", "NA", "Event 8 Set On", SetupInfoTemp, DataLogSettingsTemp)
            Else
                AddAudit.Controller(Me, "NA", "NA", "Event 8 Set Off", SetupInfoTemp, DataLogSettingsTemp)
            End If

            ' Channel 0 or 10 adds RuiOffset and writes 62/63. Other channels write 0/1 at the
            ' bare Event8Addr.
            If SetupInfoTemp.F4ChannelNumber = 0 Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event8Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                If Toggle8.Checked = True Then
                    ComPort.Register(0, 0) = 62
                Else
                    ComPort.Register(0, 0) = 63
                End If
            Else
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event8Addr, MainStartup.UpdateRate0)
                If Toggle8.Checked = True Then
                    ComPort.Register(0, 0) = 0
                Else
                    ComPort.Register(0, 0) = 1
                End If
            End If
            Dim Count As Integer = 0
            While (ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount And CommError = False)
                Count = Count + 1
                If Count = MainStartup.TimeoutCount Then
                    MessageBox.Show("27-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            End While
            If Count < MainStartup.TimeoutCount Then CommError = False
            ComPort.UpdateOnce(0)
            Count = 0
            While (ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount And CommError = False)
                Count = Count + 1
                If Count = MainStartup.TimeoutCount Then
                    MessageBox.Show("28-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            End While
            If CommError = True Then Exit Sub
            If Count < MainStartup.TimeoutCount Then CommError = False
            Dim Result0 As Short
            Result0 = ComPort.GetResult(0)
            If Result0 <> 0 Then
                ' The retry for result 10 always targets Event8Addr plus RuiOffset, then waits
                ' once more with message code 29.
                If 10 = Result0 Then
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event8Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    Count = 0
                    While (ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount And CommError = False)
                        Count = Count + 1
                        If Count = MainStartup.TimeoutCount Then
                            MessageBox.Show("29-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                            CommError = True
                        End If
                    End While
                    If Count < MainStartup.TimeoutCount Then CommError = False
                    Dim Result1 As Short
                    Result1 = ComPort.GetResult(0)
                    If Result1 <> 0 Then
                        Result1 = Result1
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens a trend session in the database, snapshots the parameter configuration into it, and
    ''' hands its id to ChartManager. Only after all of that does it mark recording as active and
    ''' switch the buttons.
    ''' </summary>
    Private Sub RecordingBtn_Click(sender As Object, e As EventArgs) Handles RecordingBtn.Click
        Try
            ' This guard stops a second click from opening another session while one is being
            ' recorded.
            If _isChartRecording Then Exit Sub

            ' Create new trend session
            Dim db = New DatabaseManager(DATABASE_PATH)
            ' The chart's sample interval in seconds is stored with the session it belongs to.
            Dim freqSeconds = GetChartFrequencySeconds()
            ' Get a default name from variable config
            Dim defaultName As String = ""
            ' Any failure reading WelvimexName leaves the name empty, and an empty name is later
            ' replaced by a timestamped default when recording stops.
            Try
                If SetupInfoTemp IsNot Nothing Then
                    defaultName = CStr(SetupInfoTemp.WelvimexName)
                End If
            Catch
            End Try
            ' The returned id is the key for every later database call on this session.
            ' StopRecordBtn_Click treats an id of 0 or less as no session.
            _currentTrendSessionId = db.CreateTrendSession(freqSeconds, defaultName, Nothing)

            ' IMPORTANT: Snapshot current parameter configurations BEFORE recording
            ' This captures exactly what parameters/features are active during this trend session
            Try
                CopyParameterConfigToTrendSession(db, _currentTrendSessionId)
            Catch ex As Exception
                ' Snapshot failed - analysis will use current configurations
            End Try

            ' Enable chart recording
            If ChartManager IsNot Nothing Then
                ' When ChartManager is Nothing, the session is still created and the flag is still
                ' set, but no chart is given the id.
                ChartManager.CurrentTrendSessionId = _currentTrendSessionId
            End If

            ' The flag is set only after the session exists. Any exception earlier in the method
            ' leaves it False, and the catch resets it anyway.
            _isChartRecording = True
            ' The start time is used at stop time both for the duration text and for the default
            ' trend name.
            _chartRecordStartTime = DateTime.Now

            ' Toggle button visibility for recording active state
            StopRecordBtn.Visible = True
            StopRecordBtn.Enabled = True
            RecordingBtn.Visible = False
            ' The stop button is brought to the front because the two buttons take turns being
            ' visible in the same place.
            StopRecordBtn.BringToFront()

            ' Update status label
            RecordStatusLbl.Text = "Recording" & vbCrLf & "Trends On"
            ' The label stays light red while recording and goes back to lime green when recording
            ' stops.
            RecordStatusLbl.BackColor = Color.FromArgb(255, 200, 200) ' Light red

        Catch ex As Exception
            ' Only the in-memory state is reset here. The id goes back to the -1 sentinel, so
            ' StopRecordBtn_Click will refuse to run.
            _currentTrendSessionId = -1
            _isChartRecording = False
            MessageBox.Show("Error starting chart recording:" & vbCrLf & ex.Message, _
                          "Start Chart Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Detaches the session from the chart and reports its duration and data point count. The user
    ''' is then asked to keep it under a name, which finalizes it, or to discard it, which deletes
    ''' it.
    ''' </summary>
    Private Sub StopRecordBtn_Click(sender As Object, e As EventArgs) Handles StopRecordBtn.Click
        Try
            ' Safety check
            If Not _isChartRecording OrElse _currentTrendSessionId <= 0 Then
                Exit Sub
            End If

            ' A local copy of the id is taken because the field is reset to -1 after the dialog,
            ' and also in the catch block.
            Dim trendSessionId = _currentTrendSessionId

            ' Stop chart recording
            _isChartRecording = False
            ' Recording is switched off before the dialog opens, so the session is no longer tied
            ' to the chart while the user decides.
            If ChartManager IsNot Nothing Then
                ChartManager.CurrentTrendSessionId = -1
            End If

            ' Calculate duration
            Dim duration = DateTime.Now - _chartRecordStartTime
            Dim durationStr As String
            ' Hours come from Floor(TotalHours), so long runs are not capped at a day. For
            ' example, 26 h 5 min 3 s gives "26 hr 5 min 3 sec", 5 min 3 s gives "5 min 3 sec",
            ' and 45 s gives "45 sec".
            If duration.TotalHours >= 1 Then
                durationStr = $"{CInt(Math.Floor(duration.TotalHours))} hr {duration.Minutes} min {duration.Seconds} sec"
            ElseIf duration.TotalMinutes >= 1 Then
                durationStr = $"{duration.Minutes} min {duration.Seconds} sec"
            Else
                durationStr = $"{duration.Seconds} sec"
            End If

            ' Get data point count
            Dim db = New DatabaseManager(DATABASE_PATH)
            Dim dataPointCount As Integer = 0
            Try
                ' If the count query fails, the dialog shows 0 data points instead of aborting the
                ' stop.
                dataPointCount = db.GetSessionDataPointCount(trendSessionId)
            Catch
            End Try
            ' N0 adds the current culture's thousands separators with no decimals, so 12345
            ' becomes "12,345" under a comma-grouping culture.
            Dim dataPointStr = $"{dataPointCount:N0} data points"

            ' Get existing name or generate default
            Dim defaultName As String = ""
            Try
                ' This usually returns the name stored when the session was created, which is
                ' WelvimexName.
                defaultName = db.GetTrendName(trendSessionId)
            Catch
            End Try
            If String.IsNullOrEmpty(defaultName) Then
                ' The fallback name is the start time as a four-digit year, month and day, an
                ' underscore, then the 24-hour time to the second.
                defaultName = "Trend_" & _chartRecordStartTime.ToString("yyyyMMdd_HHmmss")
            End If

            ' Show naming dialog - cancel discards the trend entirely
            Using savDlg As New TrendSaveDialog(defaultName, durationStr, dataPointStr)
                ' Only a Yes result keeps the session. Cancel, closing the dialog, or any other
                ' result deletes it along with its recorded data.
                If savDlg.ShowDialog(Me) = DialogResult.Yes Then
                    Dim finalTrendName = savDlg.TrendName
                    ' Finalize trend session with user-provided name
                    db.FinalizeTrendSession(trendSessionId, finalTrendName)
                Else
                    ' User clicked Cancel - discard this trend data
                    Cursor = Cursors.WaitCursor
                    ' The wait cursor covers the delete, which may take a while for long sessions.
                    ' The catch block restores the default cursor if the delete throws.
                    db.DeleteTrendSession(trendSessionId)
                    Cursor = Cursors.Default
                End If
            End Using

            ' The session state is cleared only after the database call succeeds. An exception
            ' skips this and goes to the catch, which resets the same fields.
            _currentTrendSessionId = -1
            _chartRecordStartTime = DateTime.MinValue

            ' Update UI
            StopRecordBtn.Visible = False
            RecordingBtn.Visible = True
            RecordingBtn.BringToFront()

            RecordStatusLbl.Text = "Recording" & vbCrLf & "Trends Off"
            RecordStatusLbl.BackColor = Color.LimeGreen

        Catch ex As Exception
            ' The session is neither finalized nor deleted on this path. The method only returns
            ' the screen to its idle state.
            _currentTrendSessionId = -1
            _isChartRecording = False
            Cursor = Cursors.Default
            MessageBox.Show("Error stopping chart recording:" & vbCrLf & ex.Message, _
                          "Stop Chart Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Update UI to non-recording state
            StopRecordBtn.Visible = False
            RecordingBtn.Visible = True
            RecordingBtn.BringToFront()
            RecordStatusLbl.Text = "Recording" & vbCrLf & "Trends Off"
            RecordStatusLbl.BackColor = Color.LimeGreen
        End Try
    End Sub
    ''' <summary>
    ''' Freezes or unfreezes the chart display only, by flipping one flag and passing it to
    ''' ChartManager. Recording state and the trend session are never touched.
    ''' </summary>
    Private Sub StopTrendButton_Click(sender As Object, e As EventArgs) Handles StopTrendButton.Click
        ' Toggle pause/resume display
        _chartDisplayPaused = Not _chartDisplayPaused
        ' The local flag flips even when ChartManager is Nothing, so the buttons stay in step with
        ' _chartDisplayPaused.
        If ChartManager IsNot Nothing Then
            ChartManager.DisplayPaused = _chartDisplayPaused
        End If

        ' When paused, the Resume button sits where Stop Trend was. The two buttons swap
        ' visibility and are brought to the front in turn.
        If _chartDisplayPaused Then
            ' Paused - show Resume button, hide Stop Trend button
            ResumeButton.BackColor = Color.LightGreen
            StopTrendButton.Visible = False
            ResumeButton.Visible = True
            ' The label makes clear that pausing the view does not stop data being logged.
            GraphStatLbl.Text = "PAUSED (Still Logging)"
            GraphStatLbl.BackColor = Color.Yellow
            ResumeButton.BringToFront()
        Else
            ' Resumed - show Stop Trend button, hide Resume button
            StopTrendButton.Visible = True
            ' Stop Trend's color is set back to the system default here, while Resume's is set to
            ' light green when it appears.
            ResumeButton.Visible = False
            StopTrendButton.BackColor = SystemColors.Control
            GraphStatLbl.Text = "Trending"
            GraphStatLbl.BackColor = Color.LimeGreen
            StopTrendButton.BringToFront()
        End If
    End Sub

End Class
