Public Class TimerPanelControl
    ''' <summary>
    ''' Shared by every panel and used only for the oven temperature check; while it or its
    ''' OvenController is Nothing, a running timer shows "Waiting for temperature".
    ''' </summary>
    Public Shared MainFormInstance As MainForm
    Private _partTimer As PartTimer
    Private _setupInfo As SetupInfo
    Private ReadOnly _partToolTip As New ToolTip()
    Private ReadOnly _setupToolTip As New ToolTip()

    ' Event when pause/resume is clicked
    Public Event PauseClicked As EventHandler
    ' Event when stop is clicked
    Public Event StopClicked As EventHandler
    ' Event when details is clicked
    Public Event DetailsClicked As EventHandler

    ' Property to get/set the associated part timer
    Public Property PartTimer() As PartTimer
        Get
            Return _partTimer
        End Get
        Set(value As PartTimer)
            ' Setting the timer refreshes both the labels and the tooltips, so a newly assigned
            ' timer appears at once.
            _partTimer = value
            UpdateDisplay()
            UpdateTooltips()
        End Set
    End Property

    ' Property to get/set the setup info
    Public Property SetupInfo() As SetupInfo
        Get
            Return _setupInfo
        End Get
        Set(value As SetupInfo)
            ' Only UpdateDisplay is called here, and it does nothing while no PartTimer is set, so
            ' setup info assigned first stays hidden until a timer is assigned.
            _setupInfo = value
            UpdateDisplay() ' Refresh display when setup info changes
        End Set
    End Property

    ' Set tooltips for the main controls
    Private Sub UpdateTooltips()
        ' The same ToolTip component is reused on every call.
        Dim toolTip1 As ToolTip = _partToolTip

        ' Set tooltips for all main controls to show job/part info
        toolTip1.SetToolTip(Me.pnlMain, "Part: " & _partTimer?.PartNumber)
        ' A Nothing timer leaves the text as just "Job: ", because VB string concatenation treats
        ' Nothing as an empty string.
        toolTip1.SetToolTip(Me.lblJob, "Job: " & _partTimer?.JobNumber)
        toolTip1.SetToolTip(Me.btnPause, "Pause/resume timer")
        toolTip1.SetToolTip(Me.btnStop, "Stop and remove")
        toolTip1.SetToolTip(Me.btnDetails, "View details")
    End Sub
    ''' <summary>
    ''' Public so that callers can refresh the panel. Without a PartTimer it changes nothing.
    ''' </summary>
    Public Sub UpdateDisplay()
        If _partTimer IsNot Nothing Then
            ' Update text fields
            lblJob.Text = "Job: " & _partTimer.JobNumber
            lblPart.Text = "Part: " & _partTimer.PartNumber
            lblOpID.Text = "Operator: " & _partTimer.OpID
            lblSN.Text = "SN #: " & _partTimer.SerialNumber

            ' Update time display - shows remaining time
            lblTime.Text = _partTimer.GetFormattedTimeRemaining()

            ' Update elapsed time
            Dim elapsedSeconds As Integer = _partTimer.TotalSeconds - _partTimer.RemainingSeconds
            ' Hours come from Math.Floor(TotalHours), so durations past a day do not wrap: 1 day 2
            ' h 5 m 3 s gives TotalHours 26.08 and shows "26:05:03".
            Dim elapsedTime As TimeSpan = _partTimer.GetTotalElapsedTime()
            lblElapsed.Text = $"Elapsed: {CInt(Math.Floor(elapsedTime.TotalHours)):D2}:{elapsedTime.Minutes:D2}:{elapsedTime.Seconds:D2}"

            ' Update progress bar
            progressBar.Maximum = _partTimer.TotalSeconds
            ' Maximum is set before Value so that Value falls within the new range. Progress comes
            ' from TotalSeconds minus RemainingSeconds rather than from GetTotalElapsedTime, and
            ' the Min caps it at the total.
            progressBar.Value = Math.Min(elapsedSeconds, progressBar.Maximum)

            ' Calculate percentage for the label
            Dim percentComplete As Double = If(progressBar.Maximum > 0, (progressBar.Value / progressBar.Maximum) * 100, 0)
            ' For example, total 3600 and value 900 give 25.0%. A zero total shows 0.0% instead of
            ' dividing by zero.
            lblPercent.Text = $"{percentComplete:F1}%"

            ' This is Nothing when either reference in the chain is Nothing. ElseIf then treats
            ' Nothing as False, which picks the waiting branch.
            Dim isTempInRange As Boolean? = MainFormInstance?.OvenController?.IsTemperatureInRange()

            ' Update status based on pause state AND temperature
            If (_partTimer.RemainingSeconds <= 0) Then
                ' Completion is checked first, so it overrides both the paused state and the
                ' temperature state. The <= test also catches negative remaining time.
                lblStatus.Text = "Status: Timer Completed"
                lblStatus.ForeColor = Color.Blue
                Me.pnlMain.BackColor = Color.White
                btnPause.Enabled = False
                btnPause.Text = "Completed"
                btnPause.BackColor = Color.LightGray
                lblTime.ForeColor = Color.Blue
                ' This blue colour stays in place because the later colour block only runs while
                ' time remains.
                lblTime.Font = New Drawing.Font(lblTime.Font, FontStyle.Bold)
            ElseIf _partTimer.IsPaused Then
                lblStatus.Text = "Status: PAUSED"
                lblStatus.ForeColor = Color.SaddleBrown
                Me.pnlMain.BackColor = Color.Wheat
                btnPause.Text = "Resume"
                btnPause.BackColor = Color.LightGreen
                btnPause.Enabled = True
            ElseIf isTempInRange Then
                lblStatus.Text = "Status: Timer Running"
                lblStatus.ForeColor = Color.Green
                Me.pnlMain.BackColor = Color.LightGreen
                btnPause.Text = "Pause"
                btnPause.BackColor = Color.LightYellow
                btnPause.Enabled = True
            Else
                ' Reached when the temperature check returns False or Nothing.
                lblStatus.Text = "Status: Waiting for temperature"
                lblStatus.ForeColor = Color.Red
                Me.pnlMain.BackColor = Color.WhiteSmoke
                btnPause.Text = "Pause"
                btnPause.BackColor = Color.LightYellow
                btnPause.Enabled = True
            End If

            ' Update time text color based on remaining time
            If _partTimer.RemainingSeconds > 0 Then
                ' Color code the time remaining
                If _partTimer.RemainingSeconds <= 60 Then
                    ' Thresholds: 60 s or less shows red bold, 61–300 s shows orange, and more
                    ' shows dark blue. For example, 45 s gives red and 200 s gives orange. Only
                    ' the red branch changes the font.
                    lblTime.ForeColor = Color.Red
                    lblTime.Font = New Drawing.Font(lblTime.Font, FontStyle.Bold)
                ElseIf _partTimer.RemainingSeconds <= 300 Then
                    lblTime.ForeColor = Color.Orange
                Else
                    lblTime.ForeColor = Color.DarkBlue
                End If
            End If

            ' Add setup info parameters display if available
            DisplaySetupInfoParameters()
        End If
    End Sub

    ''' <summary>
    ''' Attaches the monitor, setpoint and deviation text to pnlMain through the same ToolTip on each
    ''' refresh.
    ''' </summary>
    Private Sub DisplaySetupInfoParameters()
        If _setupInfo IsNot Nothing Then
            ' Create tooltip with setup info parameters
            Dim tooltipText As String = $"Monitor: {_setupInfo.MonitorLabel1}, Setpoint: {_setupInfo.MonitorTempSP}{_setupInfo.MonitorUnits}, Deviation: ±{_setupInfo.MonitorDev}{_setupInfo.MonitorUnits}"

            Dim toolTip1 As ToolTip = _setupToolTip
            toolTip1.SetToolTip(Me.pnlMain, tooltipText)
        End If
    End Sub

    Private Sub TimerPanelControl_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        _partToolTip.Dispose()
        _setupToolTip.Dispose()
    End Sub

    ' Button click handlers
    Private Sub btnPause_Click(sender As Object, e As EventArgs) Handles btnPause.Click
        ' The panel does not pause the timer itself. Button text changes only on the next
        ' UpdateDisplay. Me is passed so that handlers can tell which panel raised the event.
        RaiseEvent PauseClicked(Me, EventArgs.Empty)
    End Sub

    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles btnStop.Click
        RaiseEvent StopClicked(Me, EventArgs.Empty)
    End Sub

    Private Sub btnDetails_Click(sender As Object, e As EventArgs) Handles btnDetails.Click
        RaiseEvent DetailsClicked(Me, EventArgs.Empty)
    End Sub

End Class
