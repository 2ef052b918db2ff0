Imports System.IO
Imports PdfSharpCore
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Drawing.Layout
Imports PdfSharpCore.Pdf

''' <summary>
''' Runs a window of up to ten soak timers driven by a temperature read from the parent form. Every
''' 700 ms the tick copies the matching zone reading into the OvenController, checks it against
''' setpoint and deviation, and either advances each PartTimer or adds to its out-of-range time.
''' Starting a timer creates a PartTimer and a TimerPanelControl. Completion, a manual stop or
''' closing the form turns a timer into a TimerCompletedEventArgs record, which is added to
''' allTimers and raised through TimerDataCompleted. Those records are the only input to the paged
''' PDF quality report. SetupInfo supplies labels, setpoint, units and the export folder, and is
''' expected to be filled in before the form opens.
''' </summary>
Public Class MainForm

    ''' <summary>
    ''' Timers still being tracked. BtnStart_Click caps this list at 10, and the tick loop and
    ''' FormClosing iterate over snapshots of it rather than the live list.
    ''' </summary>
    Private activeTimers As New List(Of PartTimer)
    Private _ovenController As OvenController
    Private updateTimer As Timer
    ''' <summary>
    ''' Links each PartTimer to its on-screen panel so the tick and RemoveTimer can update or
    ''' dispose the right control. An entry exists only from CreateTimerPanel until RemoveTimer.
    ''' </summary>
    Private timerPanels As New Dictionary(Of PartTimer, TimerPanelControl)
    ''' <summary>
    ''' When True, the tick stops copying the parent's reading into the controller, so a value set
    ''' by the simulate button stays in place.
    ''' </summary>
    Private simulationMode As Boolean = False
    ''' <summary>
    ''' Finished-timer history: Passed records come from PartTimer_Completed, and Failed records
    ''' from RemoveTimer and FormClosing. It is the sole data source for ExportToPdf and is emptied
    ''' by ClearTimerHistory and on close.
    ''' </summary>
    Friend allTimers As New List(Of TimerCompletedEventArgs)
    Private parentForm As Main1
    Private setupInfo As SetupInfo
    Private lastExportSucceeded As Boolean = False

    ''' <summary>
    ''' Raised once per started timer with the values captured before the entry boxes are cleared,
    ''' so listeners get what the operator typed.
    ''' </summary>
    Public Event TimerStarted As EventHandler(Of TimerStartedEventArgs)
    ''' <summary>
    ''' Raised for every record added to allTimers, whether it is Passed or Failed, so listeners see
    ''' the same history the PDF report uses.
    ''' </summary>
    Public Event TimerDataCompleted As EventHandler(Of TimerCompletedEventArgs)

    ''' <summary>
    ''' Exposes the single controller created in the constructor; nothing in this class assigns
    ''' _ovenController again, so callers may keep the reference.
    ''' </summary>
    Public ReadOnly Property OvenController As OvenController
        Get
            Return _ovenController
        End Get
    End Property

    ''' <summary>
    ''' Builds the form around the caller's parent window and setup data. The order matters:
    ''' setupInfo must be stored before anything reads it, the controller must exist before the
    ''' setpoint is copied in, and units must be known before the first display update. Without
    ''' soak timer setup nothing is built and the form closes once loaded. Any exception is
    ''' reported and the form closes once loaded, since a failing step skips every step after it,
    ''' including starting the update timer.
    ''' </summary>
    Public Sub New(parent As Main1, setupData As SetupInfo)
        Try

            parentForm = parent
            setupInfo = setupData ' available immediately

            ' An empty first monitor label is taken to mean setup has not been run, so the
            ' operator is told to open the setup menu item first.
            If setupInfo.MonitorLabel1 = "" Then

                MessageBox.Show("Please open the Soak Timer Setup Menu Item before opening this window!")
                AddHandler Me.Load, Sub(s, ev) Me.Close()
                Return

            End If

            InitializeComponent()

            ' Set static instance for TimerPanelControl
            TimerPanelControl.MainFormInstance = Me

            ' One controller per form. It holds the current reading, setpoint and deviation that
            ' decide whether timers advance on each tick.
            _ovenController = New OvenController()

            ' Set initial temperature values
            If setupInfo.MonitorTempSP <> "" Then
                ' The setpoint and deviation arrive as strings. CDbl throws on non-numeric text,
                ' and the outer Catch then abandons the rest of construction. When the setpoint
                ' string is empty, the controller keeps its own initial values.
                _ovenController.TemperatureSetpoint = CDbl(setupInfo.MonitorTempSP)
                _ovenController.TemperatureDeviation = CDbl(setupInfo.MonitorDev)
            End If

            ' Initially hide the timers section
            lblTimersTitle.Visible = False
            ' The timers area stays hidden until CreateTimerPanel adds the first panel, and the
            ' tick keeps its visibility in step with activeTimers.Count.
            pnlTimers.Visible = False

            ' Setup update timer
            updateTimer = New Timer
            ' Each tick advances timers by a fixed 0.7 seconds (see UpdateTimer_Tick), so this
            ' interval and that constant must be changed together or soak time will drift from
            ' real time.
            updateTimer.Interval = 700
            AddHandler updateTimer.Tick, AddressOf UpdateTimer_Tick
            updateTimer.Start()

            ' Initial temperature display update
            If setupInfo.MonitorUnits = "" Then

                ' Initial temperature display update
                If parentForm IsNot Nothing AndAlso parentForm.ZoneValue1 IsNot Nothing Then
                    ' With no units configured, the units are taken from the trailing text of the
                    ' first zone's displayed value. For example, "350.0 °F" gives "°F". An empty
                    ' unit part leaves the "°F" default in place.
                    Dim formattedText = ExtractNumericValue(parentForm.ZoneValue1.Text)
                    If Not String.IsNullOrEmpty(formattedText.Item2) Then
                        temperatureUnits = formattedText.Item2
                    End If
                End If

            Else

                ' Configured units always override anything read from the parent's display.
                temperatureUnits = setupInfo.MonitorUnits

            End If
            ' The first paint of the setpoint, deviation and reading happens here, before the
            ' first tick, so the labels do not show designer text for 700 ms.
            UpdateTemperatureDisplay()

        Catch ex As Exception
            MessageBox.Show("Error opening soak timers: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            AddHandler Me.Load, Sub(s, ev) Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Applies the theme and replaces designer captions with setup values. A Nothing setupInfo only
    ''' changes the title, and any exception is swallowed.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            'The ThemeManager class can handle all the theme logic for you
            ThemeManager.ApplyTheme(Me)

            ' Keeps the window above the parent form so the timer list stays visible while the
            ' operator works elsewhere.
            Me.TopMost = True

            ' Now you can safely access setupInfo
            If setupInfo IsNot Nothing Then

                ' Re-applies configured units here as well as in the constructor, so a non-empty
                ' MonitorUnits always wins over units parsed from the zone text.
                If setupInfo.MonitorUnits <> "" Then

                    temperatureUnits = setupInfo.MonitorUnits

                End If

                lblTempTitle.Text = setupInfo.WelvimexName & " Soak Timers Status"

                ' The four monitor labels become the captions of the entry fields. The same labels
                ' prefix the lines in the start confirmation, details and completion messages,
                ' which keeps the wording consistent across dialogs.
                lblOpID.Text = setupInfo.MonitorLabel1
                lblJobNum.Text = setupInfo.MonitorLabel2
                lblPartNum.Text = setupInfo.MonitorLabel3
                lblSerNum.Text = setupInfo.MonitorLabel4

            Else

                lblTempTitle.Text = "Soak Timers Status"

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Redraws the setpoint, deviation and current reading, colouring the reading green when in
    ''' range and red otherwise. The setpoint and deviation shown are the raw setup strings, not the
    ''' values held by the controller. It does nothing when setupInfo is Nothing.
    ''' </summary>
    Public Sub UpdateTemperatureDisplay()

        Try

            If setupInfo Is Nothing Then
                Return
            End If

            lblSetpoint.Text = "Setpoint: " & setupInfo.MonitorTempSP & temperatureUnits
            lblDeviation.Text = "Deviation: ±" & setupInfo.MonitorDev & temperatureUnits

            ' The range test is made once and then used for the colour, so the text and colour
            ' always reflect the same reading.
            Dim inRange As Boolean = OvenController.IsTemperatureInRange()
            lblCurrentTemp.Text = "Current Process Value: " & OvenController.CurrentTemperature.ToString("F1") & temperatureUnits
            lblCurrentTemp.ForeColor = If(inRange, Color.Green, Color.Red)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Assembles a read-only report for one timer from PartTimer's own tracking and shows it in a
    ''' modal box. Nothing is changed, so it can be opened at any time while the timer runs.
    ''' </summary>
    Private Sub ShowTimerDetails(partTimer As PartTimer)

        Dim details As New System.Text.StringBuilder()

        details.AppendLine("=== Timer Details ===")
        details.AppendLine()
        details.AppendLine(setupInfo.MonitorLabel2 & ":" & partTimer.JobNumber)
        details.AppendLine(setupInfo.MonitorLabel3 & ":" & partTimer.PartNumber)
        details.AppendLine(setupInfo.MonitorLabel4 & ":" & partTimer.SerNumber)
        details.AppendLine()

        details.AppendLine("--- Time Information ---")

        ' Use PartTimer's built-in time tracking
        Dim targetDuration As TimeSpan = TimeSpan.FromSeconds(partTimer.TotalSeconds)
        details.AppendLine("Target Duration: " & FormatTimeSpan(targetDuration))
        ' Total elapsed includes out-of-range time, while actual run time counts only in-range
        ' soaking. The difference is the time the oven spent out of tolerance.
        Dim totalElapsed As TimeSpan = partTimer.GetTotalElapsedTime()
        Dim actualRunTime As TimeSpan = partTimer.GetActualRunTime()
        details.AppendLine("Total Elapsed Time: " & FormatTimeSpan(totalElapsed))
        details.AppendLine("Actual Soak Time: " & FormatTimeSpan(actualRunTime))

        Dim outOfToleranceTime As TimeSpan = totalElapsed - actualRunTime
        ' Gaps of one second or less are not listed, so tick-level rounding does not produce a
        ' near-zero out-of-tolerance line.
        If outOfToleranceTime.TotalSeconds > 1 Then
            details.AppendLine("Out-of-Tolerance Time: " & FormatTimeSpan(outOfToleranceTime))
        End If

        details.AppendLine("Time Remaining: " & partTimer.GetFormattedTimeRemaining())
        details.AppendLine()

        details.AppendLine("--- Timeline ---")

        ' Comparing a DateTime with Nothing compares it with the default DateTime value, so the
        ' line is left out only when no start time was ever set.
        If partTimer.StartTime <> Nothing Then
            details.AppendLine("Start Time: " & partTimer.StartTime.ToString("MM/dd/yyyy hh:mm:ss tt"))
        End If

        ' For a timer that has run out, the time shown is the moment this dialog is opened, not a
        ' stored finish time.
        If partTimer.RemainingSeconds <= 0 Then
            details.AppendLine("Completed Time: " & DateTime.Now.ToString("MM/dd/yyyy hh:mm:ss tt"))
        ElseIf partTimer.EstimatedEndTime <> Nothing Then
            details.AppendLine("Estimated End: " & partTimer.EstimatedEndTime.ToString("MM/dd/yyyy hh:mm:ss tt"))
        End If

        details.AppendLine()

        ' --- Status Section ---
        details.AppendLine("--- Status ---")
        If partTimer.RemainingSeconds <= 0 Then
            details.AppendLine("Status: COMPLETED")
            details.AppendLine("Progress: 100.00%")
        Else
            details.AppendLine("Status: " & If(partTimer.IsPaused, "PAUSED", "RUNNING"))
            ' Progress is elapsed target over the whole target. For example, TotalSeconds 600 with
            ' RemainingSeconds 150 gives (600 − 150) / 600 × 100 = 75.00%. A zero target shows 0
            ' rather than dividing by zero.
            Dim percentComplete As Double = If(partTimer.TotalSeconds > 0,
                                          ((partTimer.TotalSeconds - partTimer.RemainingSeconds) / partTimer.TotalSeconds * 100),
                                          0)
            details.AppendLine("Progress: " & String.Format("{0:F2}%", percentComplete))
        End If

        ' Paused time is listed only while the timer is currently paused and has accumulated some
        ' paused time.
        If partTimer.IsPaused AndAlso partTimer.GetTotalPausedSeconds() > 0 Then
            details.AppendLine("Total Paused Time: " & FormatTimeSpan(TimeSpan.FromSeconds(partTimer.GetTotalPausedSeconds())))
        End If

        MessageBox.Show(details.ToString(), "Timer Details", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Validates the entry boxes, creates a PartTimer with its panel, raises TimerStarted, clears
    ''' the text fields and confirms to the operator. Each validation failure returns before
    ''' anything is created, so a rejected entry leaves no partial timer behind.
    ''' </summary>
    Private Sub BtnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        Try
            If String.IsNullOrWhiteSpace(txtPartNumber.Text) Then
                MessageBox.Show("Please enter a part number or description.",
                              "Missing Information",
                              MessageBoxButtons.OK,
                              MessageBoxIcon.Warning)
                Return
            End If

            Dim hours As Integer = 0
            Dim minutes As Integer = 0
            Dim seconds As Integer = 0

            ' An empty box counts as zero, so any one of hours, minutes or seconds may be left
            ' blank. Hours have no upper limit.
            If Not String.IsNullOrWhiteSpace(txtHours.Text) Then
                If Not Integer.TryParse(txtHours.Text, hours) OrElse hours < 0 Then
                    MessageBox.Show("Invalid hours.", "Invalid Hours", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtHours.Focus()
                    Return
                End If
            End If

            If Not String.IsNullOrWhiteSpace(txtMinutes.Text) Then
                ' Minutes and seconds are limited to 0–59 so each field holds a single unit and
                ' larger spans go into the field above.
                If Not Integer.TryParse(txtMinutes.Text, minutes) OrElse minutes < 0 OrElse minutes > 59 Then
                    MessageBox.Show("Invalid minutes (0-59).", "Invalid Minutes", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtMinutes.Focus()
                    Return
                End If
            End If

            If Not String.IsNullOrWhiteSpace(txtSeconds.Text) Then
                If Not Integer.TryParse(txtSeconds.Text, seconds) OrElse seconds < 0 OrElse seconds > 59 Then
                    MessageBox.Show("Invalid seconds (0-59).", "Invalid Seconds", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtSeconds.Focus()
                    Return
                End If
            End If

            ' The duration is expressed in minutes with seconds as a fraction. For example, 1 h 30
            ' m 45 s gives 60 + 30 + 45/60 = 90.75.
            Dim totalMinutes As Double = (hours * 60) + minutes + (seconds / 60.0)

            ' This rejects the all-zero entry. Negative values were already refused above, so this
            ' is the only remaining way to reach a total of zero or less.
            If totalMinutes <= 0 Then
                MessageBox.Show("Please enter a soak time greater than zero.",
                              "Invalid Time",
                              MessageBoxButtons.OK,
                              MessageBoxIcon.Warning)
                Return
            End If

            ' The limit applies to timers still in activeTimers. A completed timer keeps its slot
            ' until its notification window is closed and RemoveTimer runs.
            If activeTimers.Count >= 10 Then
                MessageBox.Show("Maximum of 10 timers can be active at once.",
                              "Maximum Reached",
                              MessageBoxButtons.OK,
                              MessageBoxIcon.Warning)
                Return
            End If

            ' These values are copied before the boxes are cleared below, so the event and
            ' confirmation use what was typed.
            Dim capturedJobNumber As String = txtJobNumber.Text
            Dim capturedSerialNumber As String = txtSerNum.Text
            Dim capturedOpID As String = txtOpID.Text
            Dim capturedStartTime As DateTime = DateTime.Now

            ' Create and configure the PartTimer
            Dim newPartTimer As New PartTimer(txtPartNumber.Text, capturedOpID, totalMinutes, capturedJobNumber, capturedSerialNumber)
            ' The timer is listed before its panel is created, so the next tick advances it even
            ' if panel creation fails and reports an error.
            activeTimers.Add(newPartTimer)

            ' Subscribe to the TimerCompleted event
            AddHandler newPartTimer.TimerCompleted, AddressOf PartTimer_Completed

            ' Subscribing before CreateTimerPanel means that if the timer completes,
            ' PartTimer_Completed already receives it, even on the very next tick.
            CreateTimerPanel(newPartTimer)


            ' --- Raise an event to notify the parent form ---
            Dim targetDuration As TimeSpan = TimeSpan.FromMinutes(totalMinutes)
            ' The duration sent to listeners is rebuilt from the same minute value passed to
            ' PartTimer, so both describe the same target.
            RaiseEvent TimerStarted(Me, New TimerStartedEventArgs(
                txtPartNumber.Text,
                capturedJobNumber,
                capturedSerialNumber,
                capturedOpID,
                targetDuration,
                capturedStartTime))

            ' The text fields are cleared for the next entry, but the hours, minutes and seconds
            ' boxes keep their values, so consecutive parts with the same soak time need no
            ' retyping.
            txtPartNumber.Clear()
            txtSerNum.Clear()
            txtJobNumber.Clear()
            txtOpID.Clear()
            txtOpID.Focus()

            ' Show start confirmation
            Dim durationText As String = ""
            ' Only non-zero parts are named, with a plural suffix above one. For example, 1 h 0 m
            ' 30 s reads "1 hour 30 seconds".
            If hours > 0 Then durationText &= hours & " hour" & If(hours > 1, "s", "") & " "
            If minutes > 0 Then durationText &= minutes & " minute" & If(minutes > 1, "s", "") & " "
            If seconds > 0 Then durationText &= seconds & " second" & If(seconds > 1, "s", "")

            MessageBox.Show("Timer started:" & vbCrLf &
                          setupInfo.MonitorLabel1 & ":" & newPartTimer.OpID & vbCrLf &
                          setupInfo.MonitorLabel2 & ":" & newPartTimer.JobNumber & vbCrLf &
                          setupInfo.MonitorLabel3 & ":" & newPartTimer.PartNumber & vbCrLf &
                          setupInfo.MonitorLabel4 & ":" & newPartTimer.SerialNumber & vbCrLf &
                          vbCrLf & "Duration: " & durationText.Trim() & vbCrLf &
                          vbCrLf & "Timer will begin when temperature is within range.",
                          "Timer Started",
                          MessageBoxButtons.OK,
                          MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Error starting timer: " & ex.Message,
                          "Error",
                          MessageBoxButtons.OK,
                          MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps every timer panel 30 pixels narrower than the list's client area, the same margin
    ''' CreateTimerPanel uses, so panels stay clear of the scrollbar.
    ''' </summary>
    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        For Each ctrl As TimerPanelControl In pnlTimers.Controls.OfType(Of TimerPanelControl)()
            ctrl.Width = pnlTimers.ClientSize.Width - 30
        Next
    End Sub

    ''' <summary>
    ''' Builds the panel for a new timer, registers it in timerPanels and routes its pause, stop and
    ''' details buttons back to this form. It also makes the timers area visible.
    ''' </summary>
    Private Sub CreateTimerPanel(partTimer As PartTimer)
        Try
            Dim timerControl As New TimerPanelControl() With {
        .PartTimer = partTimer,
        .SetupInfo = setupInfo, ' Pass the setupinfo here
        .Width = pnlTimers.ClientSize.Width - 30, ' leave space for margins/scrollbar
        .Margin = New Padding(5, 5, 5, 0)
    }
            ' The indexer assignment replaces any existing entry for the same timer instead of
            ' throwing on a duplicate key.
            timerPanels(partTimer) = timerControl


            AddHandler timerControl.PauseClicked, AddressOf TimerControl_PauseClicked
            AddHandler timerControl.StopClicked, AddressOf TimerControl_StopClicked
            AddHandler timerControl.DetailsClicked, AddressOf TimerControl_DetailsClicked

            ' pnlTimers flows top-down without wrapping, so each new panel appears below the
            ' previous one.
            pnlTimers.Controls.Add(timerControl)

            lblTimersTitle.Visible = True
            pnlTimers.Visible = True

        Catch ex As Exception
            MessageBox.Show("Error creating timer panel: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles between paused and running based on the timer's current state, then redraws only
    ''' that panel instead of waiting for the next tick.
    ''' </summary>
    Private Sub TimerControl_PauseClicked(sender As Object, e As EventArgs)
        Dim control = CType(sender, TimerPanelControl)
        Dim partTimer = control.PartTimer

        If partTimer.IsPaused Then
            ' Currently paused, so resume
            partTimer.ResumeTimer()
        Else
            ' Currently running, so pause
            partTimer.PauseTimer()
        End If

        control.UpdateDisplay()
    End Sub

    ''' <summary>
    ''' A stop takes effect only after the operator confirms. RemoveTimer then records an unfinished
    ''' timer as Failed.
    ''' </summary>
    Private Sub TimerControl_StopClicked(sender As Object, e As EventArgs)
        Dim control = CType(sender, TimerPanelControl)
        Dim partTimer = control.PartTimer

        If MessageBox.Show("Stop Timer for Job " & partTimer.JobNumber & " Part:" & partTimer.PartNumber & "?", "Confirm", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            RemoveTimer(partTimer)
        End If
    End Sub

    ''' <summary>
    ''' Shows the details dialog for the timer behind the panel whose button was clicked.
    ''' </summary>
    Private Sub TimerControl_DetailsClicked(sender As Object, e As EventArgs)
        Dim control = CType(sender, TimerPanelControl)
        Dim partTimer = control.PartTimer

        ShowTimerDetails(partTimer)
    End Sub


    ''' <summary>
    ''' Takes a timer out of service: records it as Failed if time remains, disposes its panel and
    ''' drops it from activeTimers. It is reached both from the stop button and from closing a
    ''' completion notification. In the second case RemainingSeconds has already reached zero or
    ''' below, so no second record is added.
    ''' </summary>
    Private Sub RemoveTimer(partTimer As PartTimer)

        ' If a timer is manually stopped while running, record it as a fail.
        If partTimer.RemainingSeconds > 0 Then

            ' Use PartTimer's tracked time instead of calculated time
            Dim actualRunTime As TimeSpan = partTimer.GetActualRunTime()
            Dim totalElapsedTime As TimeSpan = partTimer.GetTotalElapsedTime()
            ' CInt rounds the target to whole seconds, so the record's target duration can differ
            ' by a fraction of a second from PartTimer's TotalSeconds.
            Dim targetDuration As TimeSpan = TimeSpan.FromSeconds(CInt(partTimer.TotalSeconds))

            Dim eventArgs As New TimerCompletedEventArgs(
            partTimer.PartNumber,
            partTimer.JobNumber,
            partTimer.SerialNumber,
            partTimer.OpID,
            "Failed",
            targetDuration,
            actualRunTime,
            totalElapsedTime,
            partTimer.StartTime,
            DateTime.Now
        )

            ' The Failed record is stored before the event is raised, so a listener that reads
            ' allTimers already sees it.
            allTimers.Add(eventArgs)
            RaiseEvent TimerDataCompleted(Me, eventArgs)

        End If

        ' Remove the UI panel
        If timerPanels.ContainsKey(partTimer) Then
            ' The panel is removed from the layout before Dispose so the flow panel stops laying
            ' out a disposed control. The dictionary entry goes last.
            Dim panel = timerPanels(partTimer)
            pnlTimers.Controls.Remove(panel)
            panel.Dispose()
            timerPanels.Remove(partTimer)
        End If

        activeTimers.Remove(partTimer)

        ' The timers area hides again once the last timer is gone, matching the state set in the
        ' constructor.
        Dim hasActiveTimers As Boolean = activeTimers.Count > 0
        lblTimersTitle.Visible = hasActiveTimers
        pnlTimers.Visible = hasActiveTimers

    End Sub

    ''' <summary>
    ''' Renders a span at the coarsest unit that applies. Hours use Floor(TotalHours), so spans over
    ''' a day keep counting hours: 26 h gives "26h 0m 0s", and 90 min 5 s gives "1h 30m 5s". Below
    ''' one minute only whole seconds appear, so 0.9 s gives "0s".
    ''' </summary>
    Private Function FormatTimeSpan(ts As TimeSpan) As String
        If ts.TotalHours >= 1 Then
            Return String.Format("{0}h {1}m {2}s", CInt(Math.Floor(ts.TotalHours)), ts.Minutes, ts.Seconds)
        ElseIf ts.TotalMinutes >= 1 Then
            Return String.Format("{0}m {1}s", ts.Minutes, ts.Seconds)
        Else
            Return String.Format("{0}s", ts.Seconds)
        End If
    End Function

    ''' <summary>
    ''' Runs every 700 ms on the UI thread, because this is a Windows Forms timer. Each run reads
    ''' the process value from the parent, updates the controller and reading label, then advances
    ''' or pauses every timer that still has time left, and refreshes its panel. Any exception stops
    ''' the timer, which ends all further timer updates.
    ''' </summary>
    Private Sub UpdateTimer_Tick(sender As Object, e As EventArgs)

        Try

            ' 1. Handle Disposed Form
            If IsDisposed OrElse Disposing Then
                ' Stopping here, rather than just returning, keeps a closing form from being
                ' ticked again.
                updateTimer.Stop()
                Return
            End If

            ' 2. Handle Disposed Parent
            If parentForm Is Nothing OrElse parentForm.IsDisposed OrElse parentForm.Disposing Then
                ' Without a live parent there is no source of readings, so timers are frozen
                ' rather than run against a stale value.
                updateTimer.Stop()
                Return
            End If

            ' 3. Guard against null setupInfo
            If setupInfo Is Nothing Then Return
            Dim parent As Main1 = parentForm
            ' The configured process-value name is looked up in the parent's zone captions. The
            ' first caption that contains it wins, checked in this order: Zone1, CascadeInner1,
            ' Zone2, CascadeInner2, Zone3, Zone4. With no match, zoneText stays empty and the
            ' controller keeps its last reading.
            Dim pvField As String = CStr(setupInfo.MonitorPV)
            Dim zoneText As String = ""

            ' --- Step 2: Find the zone based on matching label text ---
            If parent.Zone1Lbl.Text.Contains(pvField) Then
                zoneText = parent.ZoneValue1.Text
            ElseIf parent.CascadeInner1.Text.Contains(pvField) Then
                zoneText = parent.CascadeInnerValueLbl1.Text
            ElseIf parent.Zone2Lbl.Text.Contains(pvField) Then
                zoneText = parent.ZoneValue2.Text
            ElseIf parent.CascadeInner2.Text.Contains(pvField) Then
                zoneText = parent.CascadeInnerValueLbl2.Text
            ElseIf parent.Zone3Lbl.Text.Contains(pvField) Then
                zoneText = parent.ZoneValue3.Text
            ElseIf parent.Zone4Lbl.Text.Contains(pvField) Then
                zoneText = parent.ZoneValue4.Text
            End If

            ' Update OvenController only if not in simulated mode.
            If Not simulationMode AndAlso parentForm IsNot Nothing AndAlso Not String.IsNullOrEmpty(zoneText) Then

                Dim parsedTemp As Double
                ' Only the numeric prefix of the displayed text is parsed. A value that does not
                ' parse leaves the previous reading in place instead of forcing zero.
                If Double.TryParse(ExtractNumericValue(zoneText).Item1, parsedTemp) Then
                    OvenController.CurrentTemperature = parsedTemp
                End If
            End If

            ' One range test per tick is shared by the label colour and every timer, so all timers
            ' advance or pause together on the same reading.
            Dim inRange As Boolean = OvenController.IsTemperatureInRange()

            ' Update temperature label color based on current range
            lblCurrentTemp.Text = "Current Temperature: " & OvenController.CurrentTemperature.ToString("F1") & temperatureUnits
            lblCurrentTemp.ForeColor = If(inRange, Color.Green, Color.Red)

            ' Ensure visibility consistency
            Dim hasActiveTimers As Boolean = activeTimers.Count > 0
            ' Visibility is reapplied every tick, so the list shows or hides correctly even if a
            ' panel was added or removed by a path that did not set it.
            lblTimersTitle.Visible = hasActiveTimers
            pnlTimers.Visible = hasActiveTimers


            ' The loop runs over a copy, so handlers reached from these calls can change
            ' activeTimers without breaking the enumeration.
            For Each partTimer In activeTimers.ToList()
                If partTimer.RemainingSeconds > 0 Then
                    If inRange Then
                        ' The amount added is the tick interval in seconds (700 ms = 0.7 s), not a
                        ' measured time. In range, it counts toward the soak; out of range, it
                        ' goes to the timer's out-of-range total instead.
                        partTimer.UpdateTimer(0.7)
                    Else
                        partTimer.TrackPauseTime(0.7)
                    End If
                End If
                ' Optimize panel updates
                If timerPanels.ContainsKey(partTimer) Then
                    ' Panels of timers that have run out are still refreshed until RemoveTimer
                    ' takes them away.
                    timerPanels(partTimer).UpdateDisplay()
                End If
            Next

        Catch ex As Exception
            ' The null-conditional call keeps the handler from throwing again if the failure
            ' happened before updateTimer existed.
            updateTimer?.Stop() ' Defensive call
        End Try
    End Sub


    ''' <summary>
    ''' Splits display text into a number part and a unit part. For example, "351.2 °F" gives
    ''' ("351.2", "°F") and "-12.5C" gives ("-12.5", "C"). Blank text, text without digits, or any
    ''' exception gives ("0", "").
    ''' </summary>
    Private Function ExtractNumericValue(input As String) As (Item1 As String, Item2 As String)

        Try

            ' Blank input returns a zero number rather than an empty string, so Double.TryParse in
            ' the tick always receives digits.
            If String.IsNullOrWhiteSpace(input) Then Return ("0", "")

            Dim numberBuilder As New System.Text.StringBuilder()
            Dim unitBuilder As New System.Text.StringBuilder()
            Dim hasDecimal As Boolean = False
            Dim parsingNumber As Boolean = True

            For Each ch As Char In input
                If Char.IsDigit(ch) Then
                    If parsingNumber Then
                        numberBuilder.Append(ch)
                    Else
                        unitBuilder.Append(ch)
                    End If

                ElseIf ch = "."c AndAlso Not hasDecimal AndAlso parsingNumber Then
                    ' Only the first decimal point belongs to the number. In "1.2.3" the second
                    ' point starts the unit, giving ("1.2", ".3").
                    numberBuilder.Append(ch)
                    hasDecimal = True

                ElseIf ch = "-"c AndAlso numberBuilder.Length = 0 AndAlso parsingNumber Then
                    ' A minus sign counts only before any digit, so a dash later in the text
                    ' becomes part of the unit instead.
                    numberBuilder.Append(ch)

                ElseIf numberBuilder.Length > 0 AndAlso Not Char.IsWhiteSpace(ch) Then
                    ' The first non-space character after the number ends number parsing. From
                    ' then on even digits go to the unit, so "72F2" gives ("72", "F2").
                    parsingNumber = False
                    unitBuilder.Append(ch)

                ElseIf Char.IsWhiteSpace(ch) AndAlso numberBuilder.Length > 0 AndAlso unitBuilder.Length > 0 Then
                    ' Spaces are kept only inside the unit. Spaces between number and unit are
                    ' skipped, and leading or trailing spaces are removed by Trim below.
                    unitBuilder.Append(ch)
                End If
            Next

            ' Characters before the first digit, sign or point are dropped, so "PV 350" still
            ' yields "350" with an empty unit.
            Dim result1 As String = If(numberBuilder.Length = 0, "0", numberBuilder.ToString())
            Dim result2 As String = unitBuilder.ToString().Trim()

            Return (result1, result2)

        Catch ex As Exception
            Return ("0", "")

        End Try

    End Function

    ''' <summary>
    ''' Suffix used on every temperature label. It defaults to "°F" and is replaced by configured
    ''' units, or by units parsed from the first zone.
    ''' </summary>
    Private temperatureUnits As String = "°F"



    ''' <summary>
    ''' Handles a timer that ran out: it records a Passed result, raises TimerDataCompleted and
    ''' opens a non-modal notification. The timer is not removed here; RemoveTimer runs only when
    ''' that notification closes, so the panel stays on screen until the operator acknowledges it.
    ''' </summary>
    Private Sub PartTimer_Completed(sender As Object, e As EventArgs)
        Try
            Dim completedTimer As PartTimer = CType(sender, PartTimer)

            ' Use PartTimer's built-in tracking for accurate times
            Dim actualRunTime As TimeSpan = completedTimer.GetActualRunTime()
            Dim totalElapsedTime As TimeSpan = completedTimer.GetTotalElapsedTime()
            ' Whole-second rounding matches the Failed records built in RemoveTimer and
            ' FormClosing, so every row in the report uses the same precision.
            Dim targetDuration As TimeSpan = TimeSpan.FromSeconds(CInt(completedTimer.TotalSeconds))

            ' Create the event data for the completed timer
            Dim eventArgs As New TimerCompletedEventArgs(
            completedTimer.PartNumber,
            completedTimer.JobNumber,
            completedTimer.SerialNumber,
            completedTimer.OpID,
            "Passed", ' Status is always "Passed" for successful completion
            targetDuration,
            actualRunTime,
            totalElapsedTime,
            completedTimer.StartTime,
            DateTime.Now
        )

            ' Like the Failed path, the record is stored before the event is raised, so listeners
            ' and the PDF export see the same history.
            allTimers.Add(eventArgs)

            ' Raise the public event so the parent form can listen for it.
            RaiseEvent TimerDataCompleted(Me, eventArgs)

            ' --- Notification window for each completed timer ---
            'Called NotificationForm class to provide detailed completed timer information. 
            Dim msg As String = setupInfo.MonitorLabel1 & ":" & completedTimer.OpID & Chr(13) & Chr(10) &
                                setupInfo.MonitorLabel2 & ":" & completedTimer.JobNumber & Chr(13) & Chr(10) &
                                setupInfo.MonitorLabel3 & ":" & completedTimer.PartNumber & Chr(13) & Chr(10) &
                                setupInfo.MonitorLabel4 & ":" & completedTimer.SerialNumber

            ' The alarm flag is read from the controller at the moment of completion and passed to
            ' the notification together with the setup data.
            Dim dialog As New NotificationForm(msg, OvenController.AlarmEnabled, setupInfo)
            ' The new dialog is not yet shown, so it counts only earlier open notifications. With
            ' two already open, it is offset by 60 and placed at (70, 70), cascading instead of
            ' stacking.
            Dim i As Integer = Application.OpenForms.OfType(Of NotificationForm)().Count() * 30

            dialog.StartPosition = FormStartPosition.Manual
            dialog.Location = New Point(10 + i, 10 + i)
            ' Closing the notification is what frees the timer's slot and panel, so until then the
            ' timer still counts toward the 10-timer limit.
            AddHandler dialog.FormClosed, Sub()
                                              RemoveTimer(completedTimer)
                                          End Sub
            ' Non-modal, so the tick keeps running other timers while notifications stay open.
            dialog.Show() 'show non-modally


        Catch ex As Exception
            ' Ignore errors in notification handling
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the reading between exactly the setpoint and 10 below the low limit. For example,
    ''' setpoint 350 with deviation 5 gives 335 when going out of range. The designer hides this
    ''' button.
    ''' </summary>
    Private Sub BtnSimulateTemp_Click(sender As Object, e As EventArgs) Handles btnSimulateTemp.Click
        Try
            Dim setpoint As Double = _ovenController.TemperatureSetpoint
            Dim deviation As Double = _ovenController.TemperatureDeviation

            ' Toggle between in-range and out-of-range
            If _ovenController.IsTemperatureInRange() Then
                ' Currently in range, so go out of range
                _ovenController.CurrentTemperature = setpoint - deviation - 10
                ' Simulation mode stays on only while the forced reading is out of range.
                ' Returning to the setpoint hands control back to the parent's live value on the
                ' next tick.
                simulationMode = True
            Else
                ' Currently out of range, so go back in range
                _ovenController.CurrentTemperature = setpoint
                simulationMode = False
            End If

            UpdateTemperatureDisplay()
        Catch ex As Exception
            MessageBox.Show("Simulation error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Warns when there are running timers or stored history, and lets the operator export, close
    ''' without exporting, or cancel. Cancel is the default button. The export happens before any
    ''' Failed records are created for still-running timers, so those timers do not appear in that
    ''' PDF. Failed events are still raised, then both lists are cleared and the update timer is
    ''' released.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If activeTimers.Count > 0 OrElse allTimers.Count > 0 Then
            ' Build warning message
            Dim warningMsg As New System.Text.StringBuilder()
            warningMsg.AppendLine("WARNING: Closing this window will result in the following:")
            warningMsg.AppendLine()

            If activeTimers.Count > 0 Then
                warningMsg.AppendLine($"• {activeTimers.Count} active timer(s) will be stopped and marked as FAILED")
            End If

            If allTimers.Count > 0 Then
                warningMsg.AppendLine($"• All timer history ({allTimers.Count} record(s)) will be LOST")
                warningMsg.AppendLine("• Reporting ability will be cleared")
            End If

            warningMsg.AppendLine()
            warningMsg.AppendLine("Would you like to export your timer data to PDF before closing?")
            warningMsg.AppendLine()
            warningMsg.AppendLine("YES = Export to PDF, then close")
            warningMsg.AppendLine("NO = Close without exporting (all data will be lost)")
            warningMsg.AppendLine("CANCEL = Don't close (continue working)")

            ' Show Yes/No/Cancel dialog
            Dim result As DialogResult = MessageBox.Show(
            warningMsg.ToString(),
            "Timer Data Will Be Lost",
            MessageBoxButtons.YesNoCancel,
            MessageBoxIcon.Warning,
            MessageBoxDefaultButton.Button3
        )

            Select Case result
                Case DialogResult.Yes
                    ' Export to PDF before closing
                    If allTimers.Count > 0 Then
                        ' A Yes answer with only running timers and no history has nothing to
                        ' export yet, so the operator is told and closing continues.
                        ExportToPdf()
                    Else
                        MessageBox.Show("No timer data to export.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                ' Cancel returns before any cleanup, so timers, history and the update timer all
                ' survive and the window stays open.
                Case DialogResult.Cancel
                    ' Prevent form from closing
                    e.Cancel = True
                    Return

                Case DialogResult.No
                    ' Continue closing without exporting
            End Select

            ' Now cleanup - create failed records for any timers that were still running
            For Each partTimer In activeTimers.ToList()
                ' The same Failed record as a manual stop is built here, so listeners learn about
                ' every timer that did not finish before the window went away.
                If partTimer.RemainingSeconds > 0 Then
                    Dim actualRunTime As TimeSpan = partTimer.GetActualRunTime()
                    Dim totalElapsedTime As TimeSpan = partTimer.GetTotalElapsedTime()
                    Dim targetDuration As TimeSpan = TimeSpan.FromSeconds(CInt(partTimer.TotalSeconds))

                    Dim eventArgs As New TimerCompletedEventArgs(
                    partTimer.PartNumber,
                    partTimer.JobNumber,
                    partTimer.SerialNumber,
                    partTimer.OpID,
                    "Failed",
                    targetDuration,
                    actualRunTime,
                    totalElapsedTime,
                    partTimer.StartTime,
                    DateTime.Now
                )
                    allTimers.Add(eventArgs)
                    RaiseEvent TimerDataCompleted(Me, eventArgs)
                End If
            Next

            ' Clear everything regardless of PDF export decision
            allTimers.Clear()
            ' Both lists are emptied even though the form is closing, so later code that reads
            ' allTimers through its Friend access finds no stale records.
            activeTimers.Clear()
        End If

        ' Cleanup timer
        If updateTimer IsNot Nothing Then
            ' Stop, unhook, then dispose, so no tick can run against a form that is being torn
            ' down.
            updateTimer.Stop()
            RemoveHandler updateTimer.Tick, AddressOf UpdateTimer_Tick
            updateTimer.Dispose()
        End If

    End Sub


    ''' <summary>
    ''' Exports the current history without changing it; the history is cleared only by
    ''' ClearTimerHistory or on close.
    ''' </summary>
    Private Sub btnExportPdf_Click(sender As Object, e As EventArgs) Handles btnExportPdf.Click
        Call ExportToPdf()
    End Sub

    ''' <summary>
    ''' Asks for confirmation before emptying the history, offering an export first. ExportToPdf
    ''' reports its own errors, and a Yes answer clears the history only when the export was
    ''' saved.
    ''' </summary>
    Public Sub ClearTimerHistory()
        If allTimers.Count = 0 Then
            MessageBox.Show("No timer history to clear.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' {0} is filled with the record count by String.Format below. The text is a constant, so
        ' the count cannot be concatenated into it directly.
        Const message As String =
        "This will permanently delete all {0} stored timer record(s)." & vbCrLf & vbCrLf &
        "This action cannot be undone." & vbCrLf & vbCrLf &
        "Would you like to export to PDF before clearing?"

        ' Include the count inside the message itself
        Dim formattedMessage As String = String.Format(message, allTimers.Count)

        Dim result As DialogResult = MessageBox.Show(
        formattedMessage,
        "Clear Timer History",
        MessageBoxButtons.YesNoCancel,
        MessageBoxIcon.Warning
        )

        Select Case result
            ' The export runs first because clearing empties allTimers, which is ExportToPdf's
            ' only input.
            Case DialogResult.Yes
                ' Export first, then clear
                ExportToPdf()
                If Not lastExportSucceeded Then Return
                allTimers.Clear()
                MessageBox.Show("Timer history has been exported and cleared.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case DialogResult.No
                ' Just clear without exporting
                allTimers.Clear()
                MessageBox.Show("Timer history has been cleared.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case DialogResult.Cancel
                ' Do nothing
        End Select
    End Sub


    ''' <summary>
    ''' Writes allTimers to a landscape PDF in the configured folder. The output has a title block,
    ''' a paged 11-column table and a summary box of counts and averages, with a page number at the
    ''' bottom of each page. Every error is shown in a message box rather than thrown.
    ''' </summary>
    Private Sub ExportToPdf()

        lastExportSucceeded = False
        ' This guard also protects the summary, where Average, Max and Min need at least one
        ' record and the pass and fail percentages divide by the count.
        If allTimers.Count = 0 Then
            MessageBox.Show("No timers to export.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If


        Try

            ' A timestamp in the file name keeps reports from overwriting each other across
            ' seconds. A missing folder or any failure while saving ends up in the Catch below.
            Dim filePath As String = Path.Combine(setupInfo.PDFTimerFolder, $"Soak_Timer_QA_Report_{DateTime.Now.ToString("yyyyMMdd_HHmmss")}.pdf")

            Dim pdf As New PdfDocument()
            Dim page As PdfPage = pdf.AddPage()
            ' Orientation is set before XGraphics is created, so all later width and height reads
            ' use the landscape dimensions.
            page.Orientation = PageOrientation.Landscape
            Dim gfx As XGraphics = XGraphics.FromPdfPage(page)

            ' Fonts
            Dim headerFont As New XFont("Arial", 14, XFontStyle.Bold)
            Dim columnHeaderFont As New XFont("Arial", 9, XFontStyle.Bold)
            Dim cellFont As New XFont("Arial", 8)
            Dim summaryFont As New XFont("Arial", 9, XFontStyle.Italic)

            ' Brushes and pens
            Dim blackBrush As XBrush = XBrushes.Black
            Dim blackPen As New XPen(XColors.Black, 0.3)

            Dim pageNumber As Integer = 1

            ' Title
            Dim titleFont As New XFont("Arial", 16, XFontStyle.Bold)
            Dim subtitleFont As New XFont("Arial", 10, XFontStyle.Regular)
            gfx.DrawString("Quality Assurance Report", titleFont, blackBrush,
               New XRect(30, 30, page.Width.Point - 60, 18), XStringFormats.Center)
            gfx.DrawString("Soak Timer Analysis", summaryFont, blackBrush,
               New XRect(30, 50, page.Width.Point - 60, 18), XStringFormats.Center)
            gfx.DrawString($"Generated: {DateTime.Now.ToString("MMMM dd, yyyy 'at' HH:mm:ss")}", subtitleFont, blackBrush,
               New XRect(30, 70, page.Width.Point - 60, 18), XStringFormats.Center)
            gfx.DrawString($"Total Records: {allTimers.Count}", subtitleFont, blackBrush,
               New XRect(30, 85, page.Width.Point - 60, 18), XStringFormats.Center)

            ' Define table layout
            Dim yPos As Double = 110
            ' These widths must stay in step with columnHeaders and the eleven cell calls below.
            ' They sum to 700 points, so the table spans x = 30 to 730.
            Dim columnWidths As Double() = {70, 70, 70, 40, 60, 60, 60, 60, 80, 80, 50}
            Dim tableWidth As Double = columnWidths.Sum()
            Dim tableX As Double = 30
            Dim tableRight As Double = tableX + tableWidth


            Dim columnHeaders As String() = {
                "Job" & vbLf & "Number", "Part" & vbLf & "Number", "Serial" & vbLf & "Number", "Op ID",
                "Target" & vbLf & "Duration", "Actual Soak" & vbLf & "Time", "Total Elapsed" & vbLf & "Time",
                "Out-of-Tol" & vbLf & "Time", "Start" & vbLf & "Time", "End" & vbLf & "Time", "Pass/Fail"
            }

            ' The lambda captures the variables gfx and yPos themselves, not copies. After a page
            ' break reassigns gfx, it draws on the new page, and it advances the shared yPos by
            ' the 36-point header height.
            Dim drawHeader As Action = Sub()

                                 ' Headers background
                                 gfx.DrawLine(blackPen, tableX, yPos, tableRight, yPos)
                                 Dim textFormatter As New XTextFormatter(gfx)
                                 textFormatter.Alignment = XParagraphAlignment.Center
                                 Dim xHeaders As Double = tableX
                                 ' Fills the 36-point header band grey. The column dividers and
                                 ' the bottom rule are drawn after it so they are not painted
                                 ' over.
                                 gfx.DrawRectangle(New XSolidBrush(XColor.FromArgb(220, 220, 220)), tableX, yPos, tableWidth, 36)
                                 For i As Integer = 0 To columnHeaders.Length - 1
                                     textFormatter.DrawString(columnHeaders(i), columnHeaderFont, blackBrush,
                             New XRect(xHeaders + 2, yPos + 2, columnWidths(i) - 4, 32), New TextFormatAlignment With {.Horizontal = textFormatter.Alignment, .Vertical = PdfSharpCore.Drawing.Layout.enums.XVerticalAlignment.Top})
                                     gfx.DrawLine(blackPen, xHeaders, yPos, xHeaders, yPos + 36)
                                     xHeaders += columnWidths(i)
                                 Next
                                 gfx.DrawLine(blackPen, xHeaders, yPos, xHeaders, yPos + 36) ' final right line
                                 yPos += 36

                                 gfx.DrawLine(blackPen, tableX, yPos, tableRight, yPos)
                             End Sub

            drawHeader()

            ' Table rows
            Dim rowIndex As Integer = 0
            For Each timer In allTimers

                ' Check for overflow before row
                If yPos + 18 > page.Height.Point - 150 Then
                    ' A new row is placed only if its 18-point bottom stays at least 150 points
                    ' above the page bottom. Otherwise the table is closed with a rule, the page
                    ' is numbered, and drawing continues on a new page.
                    gfx.DrawLine(blackPen, tableX, yPos, tableRight, yPos)
                    gfx.DrawString($"Page {pageNumber}", cellFont, blackBrush,
                             New XRect(30, page.Height.Point - 30, page.Width.Point - 60, 18), XStringFormats.Center)

                    ' The new page gets the same orientation, and gfx is reassigned so both the
                    ' rows and drawHeader draw there.
                    page = pdf.AddPage()
                    page.Orientation = PageOrientation.Landscape
                    gfx = XGraphics.FromPdfPage(page)

                    pageNumber += 1
                    yPos = 30
                    ' Each continuation page repeats the column headers at the top margin of 30.
                    drawHeader()

                End If

                ' Calculate out-of-tolerance time as difference between total and actual
                Dim outOfToleranceTime As TimeSpan = timer.TotalElapsedTime - timer.ActualRunTime

                ' Only the exact status "Passed" is drawn green. Any other status, including
                ' "Failed", is red.
                Dim statusBrush As XBrush = If(timer.TimerStatus = "Passed", XBrushes.Green, XBrushes.Red)

                ' Even rows are shaded. rowIndex carries across page breaks, so the striping
                ' continues unbroken.
                If rowIndex Mod 2 = 0 Then
                    gfx.DrawRectangle(New XSolidBrush(XColor.FromArgb(245, 245, 245)),
                            tableX, yPos, tableWidth, 18)
                End If

                Dim xPosition As Double = tableX
                gfx.DrawString(timer.JobNumber, cellFont, blackBrush,
                   New XRect(xPosition + 2, yPos, columnWidths(0) - 4, 18), XStringFormats.Center)
                xPosition += columnWidths(0)
                gfx.DrawString(timer.PartNumber, cellFont, blackBrush,
                   New XRect(xPosition + 2, yPos, columnWidths(1) - 4, 18), XStringFormats.Center)
                xPosition += columnWidths(1)
                gfx.DrawString(timer.SerialNumber, cellFont, blackBrush,
                   New XRect(xPosition + 2, yPos, columnWidths(2) - 4, 18), XStringFormats.Center)
                xPosition += columnWidths(2)
                gfx.DrawString(timer.OpID, cellFont, blackBrush,
                   New XRect(xPosition + 2, yPos, columnWidths(3) - 4, 18), XStringFormats.Center)
                xPosition += columnWidths(3)
                gfx.DrawString(FormatTimeSpan(timer.TargetDuration), cellFont, blackBrush,
                   New XRect(xPosition + 2, yPos, columnWidths(4) - 4, 18), XStringFormats.Center)
                xPosition += columnWidths(4)
                gfx.DrawString(FormatTimeSpan(timer.ActualRunTime), cellFont, blackBrush,
                   New XRect(xPosition + 2, yPos, columnWidths(5) - 4, 18), XStringFormats.Center)
                xPosition += columnWidths(5)
                gfx.DrawString(FormatTimeSpan(timer.TotalElapsedTime), cellFont, blackBrush,
                   New XRect(xPosition + 2, yPos, columnWidths(6) - 4, 18), XStringFormats.Center)
                xPosition += columnWidths(6)
                gfx.DrawString(FormatTimeSpan(outOfToleranceTime), cellFont, blackBrush,
                   New XRect(xPosition + 2, yPos, columnWidths(7) - 4, 18), XStringFormats.Center)
                xPosition += columnWidths(7)
                gfx.DrawString(timer.StartTime.ToString("MM/dd/yyyy HH:mm:ss"), cellFont, blackBrush,
                   New XRect(xPosition + 2, yPos, columnWidths(8) - 4, 18), XStringFormats.Center)
                xPosition += columnWidths(8)
                gfx.DrawString(timer.EndTime.ToString("MM/dd/yyyy HH:mm:ss"), cellFont, blackBrush,
                   New XRect(xPosition + 2, yPos, columnWidths(9) - 4, 18), XStringFormats.Center)
                xPosition += columnWidths(9)
                gfx.DrawString(timer.TimerStatus, cellFont, statusBrush,
                   New XRect(xPosition + 2, yPos, columnWidths(10) - 4, 18), XStringFormats.Center)

                ' Cell text is drawn first and the grid after, so the lines sit on top of the
                ' shading. The grid has twelve vertical lines for eleven columns plus the bottom
                ' rule.
                xPosition = tableX
                For i As Integer = 0 To columnWidths.Length - 1
                    gfx.DrawLine(blackPen, xPosition, yPos, xPosition, yPos + 18)
                    xPosition += columnWidths(i)
                Next
                gfx.DrawLine(blackPen, xPosition, yPos, xPosition, yPos + 18)
                gfx.DrawLine(blackPen, tableX, yPos + 18, tableRight, yPos + 18)

                yPos += 18
                rowIndex += 1
            Next

            ' Space before the summary
            yPos += 20
            ' The box needs 10 points of padding, 30 for the heading and nine 15-point rows, which
            ' uses 175 of its 193 points.
            Dim summaryHeight As Double = 193

            ' The summary moves to a fresh page unless the whole box ends at least 60 points above
            ' the page bottom, so it is never split.
            If yPos + summaryHeight > page.Height.Point - 60 Then
                gfx.DrawString($"Page {pageNumber}", cellFont, blackBrush,
                   New XRect(30, page.Height.Point - 30, page.Width.Point - 60, 18), XStringFormats.Center)

                page = pdf.AddPage()
                page.Orientation = PageOrientation.Landscape
                gfx = XGraphics.FromPdfPage(page)

                pageNumber += 1
                yPos = 30
                ' (no need to call drawHeader since summary has no table)
            End If

            ' Draw the background box for summary
            gfx.DrawRectangle(New XSolidBrush(XColor.FromArgb(240, 248, 255)), 30, yPos, 400, summaryHeight)

            ' Draw a border
            gfx.DrawRectangle(blackPen, 30, yPos, 400, summaryHeight)

            ' Inner summary section (Summary Statistics)
            yPos += 10 ' small padding inside the box
            gfx.DrawString("Summary Statistics", headerFont, blackBrush,
                        New XRect(40, yPos, 380, 18), XStringFormats.TopLeft)

            yPos += 30

            Dim totalTimers As Integer = allTimers.Count
            ' A record counts as passed only when its status is exactly "Passed". The fail count
            ' is the remainder, so any other status counts as a fail.
            Dim passedTimers As Integer = allTimers.AsEnumerable().Count(Function(t) t.TimerStatus = "Passed")
            Dim avgTargetDuration As TimeSpan = TimeSpan.FromSeconds(allTimers.Average(Function(t) t.TargetDuration.TotalSeconds))
            Dim avgActualSoakTime As TimeSpan = TimeSpan.FromSeconds(allTimers.Average(Function(t) t.ActualRunTime.TotalSeconds))
            Dim avgTotalElapsed As TimeSpan = TimeSpan.FromSeconds(allTimers.Average(Function(t) t.TotalElapsedTime.TotalSeconds))
            ' Out-of-tolerance time per record is total elapsed minus actual soak, the same value
            ' drawn in the table's Out-of-Tol column.
            Dim avgOutOfTolTime As TimeSpan = TimeSpan.FromSeconds(allTimers.Average(Function(t) (t.TotalElapsedTime - t.ActualRunTime).TotalSeconds))
            Dim maxOutOfTolTime As TimeSpan = TimeSpan.FromSeconds(allTimers.Max(Function(t) (t.TotalElapsedTime - t.ActualRunTime).TotalSeconds))
            Dim minOutOfTolTime As TimeSpan = TimeSpan.FromSeconds(allTimers.Min(Function(t) (t.TotalElapsedTime - t.ActualRunTime).TotalSeconds))

            Dim valueFont As New XFont("Arial", 9)
            Dim labelFont As New XFont("Arial", 9, XFontStyle.Bold)

            gfx.DrawString("Total Timers: ", labelFont, blackBrush,
                           New XRect(45, yPos, 150, 15), XStringFormats.TopLeft)
            gfx.DrawString($"{totalTimers}", valueFont, blackBrush,
                           New XRect(195, yPos, 200, 15), XStringFormats.TopLeft)
            yPos += 15

            gfx.DrawString("Pass Count: ", labelFont, blackBrush,
                           New XRect(45, yPos, 150, 15), XStringFormats.TopLeft)
            ' VB's / operator divides as Double, so 3 passes out of 4 prints "3 (75.00%)" rather
            ' than truncating to zero.
            gfx.DrawString($"{passedTimers} ({(passedTimers / totalTimers) * 100:F2}%)", valueFont, XBrushes.Green,
                           New XRect(195, yPos, 200, 15), XStringFormats.TopLeft)
            yPos += 15

            gfx.DrawString("Fail Count: ", labelFont, blackBrush,
                           New XRect(45, yPos, 150, 15), XStringFormats.TopLeft)
            gfx.DrawString($"{totalTimers - passedTimers} ({(totalTimers - passedTimers) / totalTimers * 100:F2}%)", valueFont, XBrushes.Red,
                           New XRect(195, yPos, 200, 15), XStringFormats.TopLeft)
            yPos += 15

            gfx.DrawString("Avg Target Duration: ", labelFont, blackBrush,
                           New XRect(45, yPos, 150, 15), XStringFormats.TopLeft)
            gfx.DrawString($"{FormatTimeSpan(avgTargetDuration)}", valueFont, blackBrush,
                           New XRect(195, yPos, 200, 15), XStringFormats.TopLeft)
            yPos += 15

            gfx.DrawString("Avg Actual Soak Time: ", labelFont, blackBrush,
                           New XRect(45, yPos, 150, 15), XStringFormats.TopLeft)
            gfx.DrawString($"{FormatTimeSpan(avgActualSoakTime)}", valueFont, blackBrush,
                           New XRect(195, yPos, 200, 15), XStringFormats.TopLeft)
            yPos += 15

            gfx.DrawString("Avg Total Elapsed: ", labelFont, blackBrush,
                           New XRect(45, yPos, 150, 15), XStringFormats.TopLeft)
            gfx.DrawString($"{FormatTimeSpan(avgTotalElapsed)}", valueFont, blackBrush,
                           New XRect(195, yPos, 200, 15), XStringFormats.TopLeft)
            yPos += 15

            gfx.DrawString("Avg Out-of-Tol Time: ", labelFont, blackBrush,
                           New XRect(45, yPos, 150, 15), XStringFormats.TopLeft)
            gfx.DrawString($"{FormatTimeSpan(avgOutOfTolTime)}", valueFont, blackBrush,
                           New XRect(195, yPos, 200, 15), XStringFormats.TopLeft)
            yPos += 15

            gfx.DrawString("Max Out-of-Tol Time: ", labelFont, blackBrush,
                           New XRect(45, yPos, 150, 15), XStringFormats.TopLeft)
            gfx.DrawString($"{FormatTimeSpan(maxOutOfTolTime)}", valueFont, blackBrush,
                           New XRect(195, yPos, 200, 15), XStringFormats.TopLeft)
            yPos += 15

            gfx.DrawString("Min Out-of-Tol Time: ", labelFont, blackBrush,
                           New XRect(45, yPos, 150, 15), XStringFormats.TopLeft)
            gfx.DrawString($"{FormatTimeSpan(minOutOfTolTime)}", valueFont, blackBrush,
                           New XRect(195, yPos, 200, 15), XStringFormats.TopLeft)

            ' Footer
            gfx.DrawString($"Page {pageNumber}", cellFont, blackBrush,
               New XRect(30, page.Height.Point - 30, page.Width.Point - 60, 18), XStringFormats.Center)

            ' Nothing is written to disk until every page is drawn, so a drawing error leaves no
            ' partial file.
            pdf.Save(filePath)
            lastExportSucceeded = True
            MessageBox.Show($"PDF report saved to: {filePath}", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show($"Error exporting to PDF: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The Clear Timer History button asks for confirmation and offers a PDF export before
    ''' clearing.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Call ClearTimerHistory()

    End Sub

End Class
