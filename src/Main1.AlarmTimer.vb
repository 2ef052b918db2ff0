Imports MBAXPLib
Imports System.Net.Sockets
Imports System.Threading
Imports Profile.Utility.VUcontrol
Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Picks the alarm window by the panel's own Name, so the name must be exactly "ControlMain1"
    ''' to "ControlMain50". A panel named anything else matches no case, and the menu item then does
    ''' nothing.
    ''' </summary>
    Private Sub SoftwareAlarmsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoftwareAlarmsMenuItem.Click
        ' The caption is set before Show, so the window opens already titled. For example, a panel
        ' named "ControlMain7" sets ISoftAlarms7.Text to "Software Alarms 7" and shows
        ' ISoftAlarms7.
        Select Case Me.Name
            Case "ControlMain1"
                ISoftAlarms1.Text = "Software Alarms 1"
                ISoftAlarms1.Show()
            Case "ControlMain2"
                ISoftAlarms2.Text = "Software Alarms 2"
                ISoftAlarms2.Show()
            Case "ControlMain3"
                ISoftAlarms3.Text = "Software Alarms 3"
                ISoftAlarms3.Show()
            Case "ControlMain4"
                ISoftAlarms4.Text = "Software Alarms 4"
                ISoftAlarms4.Show()
            Case "ControlMain5"
                ISoftAlarms5.Text = "Software Alarms 5"
                ISoftAlarms5.Show()
            Case "ControlMain6"
                ISoftAlarms6.Text = "Software Alarms 6"
                ISoftAlarms6.Show()
            Case "ControlMain7"
                ISoftAlarms7.Text = "Software Alarms 7"
                ISoftAlarms7.Show()
            Case "ControlMain8"
                ISoftAlarms8.Text = "Software Alarms 8"
                ISoftAlarms8.Show()
            Case "ControlMain9"
                ISoftAlarms9.Text = "Software Alarms 9"
                ISoftAlarms9.Show()
            Case "ControlMain10"
                ISoftAlarms10.Text = "Software Alarms 10"
                ISoftAlarms10.Show()
            Case "ControlMain11"
                ISoftAlarms11.Text = "Software Alarms 11"
                ISoftAlarms11.Show()
            Case "ControlMain12"
                ISoftAlarms12.Text = "Software Alarms 12"
                ISoftAlarms12.Show()
            Case "ControlMain13"
                ISoftAlarms13.Text = "Software Alarms 13"
                ISoftAlarms13.Show()
            Case "ControlMain14"
                ISoftAlarms14.Text = "Software Alarms 14"
                ISoftAlarms14.Show()
            Case "ControlMain15"
                ISoftAlarms15.Text = "Software Alarms 15"
                ISoftAlarms15.Show()
            Case "ControlMain16"
                ISoftAlarms16.Text = "Software Alarms 16"
                ISoftAlarms16.Show()
            Case "ControlMain17"
                ISoftAlarms17.Text = "Software Alarms 17"
                ISoftAlarms17.Show()
            Case "ControlMain18"
                ISoftAlarms18.Text = "Software Alarms 18"
                ISoftAlarms18.Show()
            Case "ControlMain19"
                ISoftAlarms19.Text = "Software Alarms 19"
                ISoftAlarms19.Show()
            Case "ControlMain20"
                ISoftAlarms20.Text = "Software Alarms 20"
                ISoftAlarms20.Show()
            Case "ControlMain21"
                ISoftAlarms21.Text = "Software Alarms 21"
                ISoftAlarms21.Show()
            Case "ControlMain22"
                ISoftAlarms22.Text = "Software Alarms 22"
                ISoftAlarms22.Show()
            Case "ControlMain23"
                ISoftAlarms23.Text = "Software Alarms 23"
                ISoftAlarms23.Show()
            Case "ControlMain24"
                ISoftAlarms24.Text = "Software Alarms 24"
                ISoftAlarms24.Show()
            Case "ControlMain25"
                ISoftAlarms25.Text = "Software Alarms 25"
                ISoftAlarms25.Show()
            Case "ControlMain26"
                ISoftAlarms26.Text = "Software Alarms 26"
                ISoftAlarms26.Show()
            Case "ControlMain27"
                ISoftAlarms27.Text = "Software Alarms 27"
                ISoftAlarms27.Show()
            Case "ControlMain28"
                ISoftAlarms28.Text = "Software Alarms 28"
                ISoftAlarms28.Show()
            Case "ControlMain29"
                ISoftAlarms29.Text = "Software Alarms 29"
                ISoftAlarms29.Show()
            Case "ControlMain30"
                ISoftAlarms30.Text = "Software Alarms 30"
                ISoftAlarms30.Show()
            Case "ControlMain31"
                ISoftAlarms31.Text = "Software Alarms 31"
                ISoftAlarms31.Show()
            Case "ControlMain32"
                ISoftAlarms32.Text = "Software Alarms 32"
                ISoftAlarms32.Show()
            Case "ControlMain33"
                ISoftAlarms33.Text = "Software Alarms 33"
                ISoftAlarms33.Show()
            Case "ControlMain34"
                ISoftAlarms34.Text = "Software Alarms 34"
                ISoftAlarms34.Show()
            Case "ControlMain35"
                ISoftAlarms35.Text = "Software Alarms 35"
                ISoftAlarms35.Show()
            Case "ControlMain36"
                ISoftAlarms36.Text = "Software Alarms 36"
                ISoftAlarms36.Show()
            Case "ControlMain37"
                ISoftAlarms37.Text = "Software Alarms 37"
                ISoftAlarms37.Show()
            Case "ControlMain38"
                ISoftAlarms38.Text = "Software Alarms 38"
                ISoftAlarms38.Show()
            Case "ControlMain39"
                ISoftAlarms39.Text = "Software Alarms 39"
                ISoftAlarms39.Show()
            Case "ControlMain40"
                ISoftAlarms40.Text = "Software Alarms 40"
                ISoftAlarms40.Show()
            Case "ControlMain41"
                ISoftAlarms41.Text = "Software Alarms 41"
                ISoftAlarms41.Show()
            Case "ControlMain42"
                ISoftAlarms42.Text = "Software Alarms 42"
                ISoftAlarms42.Show()
            Case "ControlMain43"
                ISoftAlarms43.Text = "Software Alarms 43"
                ISoftAlarms43.Show()
            Case "ControlMain44"
                ISoftAlarms44.Text = "Software Alarms 44"
                ISoftAlarms44.Show()
            Case "ControlMain45"
                ISoftAlarms45.Text = "Software Alarms 45"
                ISoftAlarms45.Show()
            Case "ControlMain46"
                ISoftAlarms46.Text = "Software Alarms 46"
                ISoftAlarms46.Show()
            Case "ControlMain47"
                ISoftAlarms47.Text = "Software Alarms 47"
                ISoftAlarms47.Show()
            Case "ControlMain48"
                ISoftAlarms48.Text = "Software Alarms 48"
                ISoftAlarms48.Show()
            Case "ControlMain49"
                ISoftAlarms49.Text = "Software Alarms 49"
                ISoftAlarms49.Show()
            Case "ControlMain50"
                ISoftAlarms50.Text = "Software Alarms 50"
                ' 50 is the highest channel handled; a panel numbered above 50 needs a new case
                ' and window here.
                ISoftAlarms50.Show()
        End Select

    End Sub

    '#### software alarms ####
    Private Sub AlarmTimer_Tick(sender As Object, e As EventArgs) Handles AlarmTimer.Tick
        ' We use TryEnter to check if we can get the lock without waiting or blocking the UI thread.
        ' If another thread is already running this event (e.g., if the timer fires again before the
        ' previous tick has finished), this will fail and we will skip this tick. 
        ' locObj4 must be a shared object for this lock to be effective.
        If Monitor.TryEnter(locObj4) Then
            ' SafeAlarmTimerTick shows its own failures, so the empty Catch only drops one from
            ' posting the tick; the next tick simply tries again.
            Try
                If Me.InvokeRequired Then
                    ' BeginInvoke only queues SafeAlarmTimerTick on the UI thread and returns at
                    ' once, without waiting for it to run.
                    BeginInvoke(New MethodInvoker(AddressOf SafeAlarmTimerTick))
                Else
                    ' When already on the UI thread, the alarm work runs here directly while
                    ' locObj4 is held.
                    SafeAlarmTimerTick()
                End If
            Catch ex As Exception
            Finally
                ' ensure the lock is always released, even if an exception occurs.
                ' Only release if it was successfully acquired.
                Monitor.Exit(locObj4)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs one full alarm pass: setup through SelectForm.Used, then input or zone alarms, then
    ''' open-loop alarms. Any exception ends that pass with its message; the timer waits while the
    ''' message is open, so one box at a time is shown, and the next pass follows it.
    ''' </summary>
    Private Sub SafeAlarmTimerTick()
        Try

            ' Called before SetupInfoTemp is read on the next line, so this call must stay first
            ' in the pass.
            SelectForm.Used(Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' Only a channel number of exactly 0 takes the WELVIMEX path. For example, 0 runs
            ' ProcessWELVIMEXAlarms, while 1 or any other value runs ProcessZoneAlarms.
            If SetupInfoTemp.F4ChannelNumber = 0 Then     'F4 module or F4 module with I/O
                ProcessWELVIMEXAlarms()
            Else                        'Zone Module or F4 module with ESM
                ProcessZoneAlarms()
            End If
            ' Both branch routines catch their own exceptions, so this still runs after either of
            ' them. It is skipped only when SelectForm.Used or the read of SetupInfoTemp throws.
            ProcessOpenLoopAlarms()

        Catch ex As Exception
            AlarmTimer.Stop()
            MessageBox.Show("Alarm check failed: " & ex.Message)
            AlarmTimer.Start()
        End Try
    End Sub

    ''' <summary>
    ''' Turns the WELVIMEXConfig code into a count of channels and calls CheckZoneAlarm for channels 1 up
    ''' to that count, in ascending order.
    ''' </summary>
    Private Sub ProcessWELVIMEXAlarms()
        'Input Alarms
        Try

            ' The cases compare strings, not numbers. "5", lowercase letters or any unlisted code
            ' match no case, so no channel is checked. For example, "3" checks channels 1 to 3 and
            ' "C" checks channels 1 to 6.
            Select Case SetupInfoTemp.WELVIMEXConfig
                Case "1"  '1 Channel WELVIMEX
                    CheckZoneAlarm(1)
                Case "2"  '2 Channel WELVIMEX
                    CheckZoneAlarm(1)
                    CheckZoneAlarm(2)
                Case "3"  '3 Channel WELVIMEX
                    CheckZoneAlarm(1)
                    CheckZoneAlarm(2)
                    CheckZoneAlarm(3)
                Case "4"  '4 Channel WELVIMEX
                    CheckZoneAlarm(1)
                    CheckZoneAlarm(2)
                    CheckZoneAlarm(3)
                    CheckZoneAlarm(4)

                ' The codes "6" to "C" only reuse the channel counts 2 to 6. For example, "8" and
                ' "A" both check four channels, and "9" and "B" both check five.
                Case "6"
                    CheckZoneAlarm(1)
                    CheckZoneAlarm(2)
                Case "7"
                    CheckZoneAlarm(1)
                    CheckZoneAlarm(2)
                    CheckZoneAlarm(3)
                Case "8"
                    CheckZoneAlarm(1)
                    CheckZoneAlarm(2)
                    CheckZoneAlarm(3)
                    CheckZoneAlarm(4)
                Case "9"
                    CheckZoneAlarm(1)
                    CheckZoneAlarm(2)
                    CheckZoneAlarm(3)
                    CheckZoneAlarm(4)
                    CheckZoneAlarm(5)
                Case "A"
                    CheckZoneAlarm(1)
                    CheckZoneAlarm(2)
                    CheckZoneAlarm(3)
                    CheckZoneAlarm(4)
                Case "B"
                    CheckZoneAlarm(1)
                    CheckZoneAlarm(2)
                    CheckZoneAlarm(3)
                    CheckZoneAlarm(4)
                    CheckZoneAlarm(5)
                Case "C"
                    CheckZoneAlarm(1)
                    CheckZoneAlarm(2)
                    CheckZoneAlarm(3)
                    CheckZoneAlarm(4)
                    CheckZoneAlarm(5)
                    CheckZoneAlarm(6)


            End Select
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Walks zones 1 to 8 in order and processes only those that IsZoneEnabled reports as enabled.
    ''' </summary>
    Private Sub ProcessZoneAlarms()
        Try

            ' IsZoneEnabled and ProcessZoneAlarm each catch their own exceptions, so a failure in
            ' one zone, say zone 3, never reaches this Try and zones 4 to 8 are still checked.
            For ResIn As Integer = 1 To 8
                ' A zone that is not enabled is skipped without calling ProcessZoneAlarm.
                If IsZoneEnabled(ResIn) Then
                    ProcessZoneAlarm(ResIn)
                End If
            Next
        Catch
        End Try
    End Sub

End Class
