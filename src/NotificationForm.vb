''' <summary>
''' The constructor shows the parts and, when the setup data has MonitorAudible on, creates a
''' one-second beep timer. Load then beeps once and starts that timer. Silence, OK and closing each
''' stop and dispose it.
''' </summary>
Public Class NotificationForm
    Private partNumber As String
    ''' <summary>
    ''' This stays Nothing unless MonitorAudible was true during construction, and only the silence
    ''' handler sets it back to Nothing.
    ''' </summary>
    Private alarmTimer As Timer
    Private alarmEnabled As Boolean
    Private setupInfo As SetupInfo ' Add this to store setup info

    ' Constructor with part number, timer setting, and setup info
    Public Sub New(ByVal partNumber As String, ByVal alarmEnabled As Boolean, ByVal setupData As SetupInfo)
        ' Every exception is swallowed, so a failure after InitializeComponent leaves the form
        ' open with no beep timer.
        Try
            InitializeComponent()

            ' Set properties
            Me.partNumber = partNumber
            Me.alarmEnabled = alarmEnabled
            Me.setupInfo = setupData


            ' lblPart is a RichTextBox, so a partNumber with line breaks shows one part per line
            ' and replaces the designer's sample text.
            lblPart.Text = partNumber


            ' Setup audio timer only if monitor audible is enabled
            If setupInfo IsNot Nothing AndAlso setupInfo.MonitorAudible Then
                ' The timer is created stopped; Load starts it only after the first immediate
                ' beep.
                alarmTimer = New Timer()
                alarmTimer.Interval = 1000 ' 1 second intervals
                AddHandler alarmTimer.Tick, AddressOf AlarmTimer_Tick
            End If

        Catch ex As Exception
            ' Constructor silent failure
        End Try
    End Sub

    ' Form initialization
    Private Sub NotificationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' With no setup data the form keeps the designer's chamber title and sentence, and the
            ' silence button stays visible with no timer behind it.
            If setupInfo Is Nothing Then Return

            If setupInfo.MonitorAudible Then
                ' Monitor beep is ON - show silence button and start beeping
                btnSilence.Visible = True
                ' The first Tick comes one second after this beep, so the operator hears a beep
                ' about every second.
                PlayBeep() ' Play immediate beep
                If alarmTimer IsNot Nothing Then
                    alarmTimer.Start()
                End If
            Else
                ' Monitor beep is OFF - hide silence button
                btnSilence.Visible = False
            End If

            ' Set oven name safely
            If setupInfo IsNot Nothing Then
                OvenTitleLbl.Text = setupInfo.WelvimexName
            End If

            ' Set part information
            lblPartInfo.Text = "Please retrieve the following from " & setupInfo.WelvimexName

            ' Keep form on top
            Me.TopMost = True
        Catch ex As Exception
            ' Form load silent failure
        End Try
    End Sub

    ' Audio alarm functionality
    Private Sub AlarmTimer_Tick(sender As Object, e As EventArgs)
        Try
            ' Play beep sound
            PlayBeep()
        Catch ex As Exception
            ' Alarm silent failure
        End Try
    End Sub

    Private Sub PlayBeep()
        Try
            ' This plays a 1000 Hz tone for 300 ms and returns only when the tone ends, so each
            ' tick holds the UI thread for that long.
            Console.Beep(1000, 300) ' Short beep
        Catch ex As Exception
            ' Beep silent failure
        End Try
    End Sub

    Private Sub BtnSilence_Click(sender As Object, e As EventArgs) Handles btnSilence.Click
        Try
            ' Stop the alarm timer completely
            If alarmTimer IsNot Nothing Then
                alarmTimer.Stop()
                alarmTimer.Dispose()
                ' Clearing the field makes the OK and closing handlers skip this already disposed
                ' timer.
                alarmTimer = Nothing
            End If

            ' Disable the silence button
            btnSilence.Enabled = False
            btnSilence.Text = "Alarm Silenced"
            btnSilence.BackColor = Color.LightGray

            ' Force the main form to front and activate it
            For Each form As Form In Application.OpenForms
                ' Only the first open MainForm is activated; if none is open, nothing changes
                ' focus.
                If TypeOf form Is MainForm Then
                    form.Activate()
                    Exit For
                End If
            Next

            ' Give Windows time to process the form activation
            Application.DoEvents()

        Catch ex As Exception
            ' Silence silent failure
        End Try
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            ' Stop the timer before closing
            If alarmTimer IsNot Nothing Then
                alarmTimer.Stop()
                ' The field is not cleared here, so OnFormClosing stops and disposes the same
                ' timer again when Close runs.
                alarmTimer.Dispose()
            End If

            ' Close without forcing MainForm activation - let user decide
            Me.Close()
        Catch ex As Exception
            ' OK button silent failure
            Try
                ' A second Close is tried so the pop-up can still go away after an error in the
                ' timer cleanup.
                Me.Close()
            Catch
                ' Ignore any final errors
            End Try
        End Try
    End Sub

    ' Clean up when form closes
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        Try
            If alarmTimer IsNot Nothing Then
                alarmTimer.Stop()
                alarmTimer.Dispose()
            End If
            ' The base call raises FormClosing to subscribers. The catch repeats it so a failed
            ' timer cleanup does not skip that event.
            MyBase.OnFormClosing(e)
        Catch ex As Exception
            ' Form closing silent failure
            Try
                MyBase.OnFormClosing(e)
            Catch
                ' Ignore any final errors
            End Try
        End Try
    End Sub

End Class
