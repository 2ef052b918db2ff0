Imports ChartDirector
Imports System.Data.OleDb

Imports System.Math

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ' === ZONE ALARM SYSTEM ===

    ''' <summary>
    ''' Opens the graph setup window whose number matches the number at the end of this control's
    ''' Name. For example, a control named "ControlMain7" sets ISetupGraph7's caption to "Setup
    ''' Graph 7" and shows it. The whole name must match. Any name outside ControlMain1 to
    ''' ControlMain50 hits no case, so nothing opens. Show is modeless, so the handler returns at
    ''' once.
    ''' </summary>
    Private Sub OldGraphSetupToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Select Case Me.Name
            Case "ControlMain1"
                ' The caption is set before Show, so the window appears with its number already in
                ' the title bar.
                ISetupGraph1.Text = "Setup Graph 1"
                ISetupGraph1.Show()
            Case "ControlMain2"
                ISetupGraph2.Text = "Setup Graph 2"
                ISetupGraph2.Show()
            Case "ControlMain3"
                ISetupGraph3.Text = "Setup Graph 3"
                ISetupGraph3.Show()
            Case "ControlMain4"
                ISetupGraph4.Text = "Setup Graph 4"
                ISetupGraph4.Show()
            Case "ControlMain5"
                ISetupGraph5.Text = "Setup Graph 5"
                ISetupGraph5.Show()
            Case "ControlMain6"
                ISetupGraph6.Text = "Setup Graph 6"
                ISetupGraph6.Show()
            Case "ControlMain7"
                ISetupGraph7.Text = "Setup Graph 7"
                ISetupGraph7.Show()
            Case "ControlMain8"
                ISetupGraph8.Text = "Setup Graph 8"
                ISetupGraph8.Show()
            Case "ControlMain9"
                ISetupGraph9.Text = "Setup Graph 9"
                ISetupGraph9.Show()
            Case "ControlMain10"
                ISetupGraph10.Text = "Setup Graph 10"
                ISetupGraph10.Show()
            Case "ControlMain11"
                ISetupGraph11.Text = "Setup Graph 11"
                ISetupGraph11.Show()
            Case "ControlMain12"
                ISetupGraph12.Text = "Setup Graph 12"
                ISetupGraph12.Show()
            Case "ControlMain13"
                ISetupGraph13.Text = "Setup Graph 13"
                ISetupGraph13.Show()
            Case "ControlMain14"
                ISetupGraph14.Text = "Setup Graph 14"
                ISetupGraph14.Show()
            Case "ControlMain15"
                ISetupGraph15.Text = "Setup Graph 15"
                ISetupGraph15.Show()
            Case "ControlMain16"
                ISetupGraph16.Text = "Setup Graph 16"
                ISetupGraph16.Show()
            Case "ControlMain17"
                ISetupGraph17.Text = "Setup Graph 17"
                ISetupGraph17.Show()
            Case "ControlMain18"
                ISetupGraph18.Text = "Setup Graph 18"
                ISetupGraph18.Show()
            Case "ControlMain19"
                ISetupGraph19.Text = "Setup Graph 19"
                ISetupGraph19.Show()
            Case "ControlMain20"
                ISetupGraph20.Text = "Setup Graph 20"
                ISetupGraph20.Show()
            Case "ControlMain21"
                ISetupGraph21.Text = "Setup Graph 21"
                ISetupGraph21.Show()
            Case "ControlMain22"
                ISetupGraph22.Text = "Setup Graph 22"
                ISetupGraph22.Show()
            Case "ControlMain23"
                ISetupGraph23.Text = "Setup Graph 23"
                ISetupGraph23.Show()
            Case "ControlMain24"
                ISetupGraph24.Text = "Setup Graph 24"
                ISetupGraph24.Show()
            Case "ControlMain25"
                ISetupGraph25.Text = "Setup Graph 25"
                ISetupGraph25.Show()
            Case "ControlMain26"
                ISetupGraph26.Text = "Setup Graph 26"
                ISetupGraph26.Show()
            Case "ControlMain27"
                ISetupGraph27.Text = "Setup Graph 27"
                ISetupGraph27.Show()
            Case "ControlMain28"
                ISetupGraph28.Text = "Setup Graph 28"
                ISetupGraph28.Show()
            Case "ControlMain29"
                ISetupGraph29.Text = "Setup Graph 29"
                ISetupGraph29.Show()
            Case "ControlMain30"
                ISetupGraph30.Text = "Setup Graph 30"
                ISetupGraph30.Show()
            Case "ControlMain31"
                ISetupGraph31.Text = "Setup Graph 31"
                ISetupGraph31.Show()
            Case "ControlMain32"
                ISetupGraph32.Text = "Setup Graph 32"
                ISetupGraph32.Show()
            Case "ControlMain33"
                ISetupGraph33.Text = "Setup Graph 33"
                ISetupGraph33.Show()
            Case "ControlMain34"
                ISetupGraph34.Text = "Setup Graph 34"
                ISetupGraph34.Show()
            Case "ControlMain35"
                ISetupGraph35.Text = "Setup Graph 35"
                ISetupGraph35.Show()
            Case "ControlMain36"
                ISetupGraph36.Text = "Setup Graph 36"
                ISetupGraph36.Show()
            Case "ControlMain37"
                ISetupGraph37.Text = "Setup Graph 37"
                ISetupGraph37.Show()
            Case "ControlMain38"
                ISetupGraph38.Text = "Setup Graph 38"
                ISetupGraph38.Show()
            Case "ControlMain39"
                ISetupGraph39.Text = "Setup Graph 39"
                ISetupGraph39.Show()
            Case "ControlMain40"
                ISetupGraph40.Text = "Setup Graph 40"
                ISetupGraph40.Show()
            Case "ControlMain41"
                ISetupGraph41.Text = "Setup Graph 41"
                ISetupGraph41.Show()
            Case "ControlMain42"
                ISetupGraph42.Text = "Setup Graph 42"
                ISetupGraph42.Show()
            Case "ControlMain43"
                ISetupGraph43.Text = "Setup Graph 43"
                ISetupGraph43.Show()
            Case "ControlMain44"
                ISetupGraph44.Text = "Setup Graph 44"
                ISetupGraph44.Show()
            Case "ControlMain45"
                ISetupGraph45.Text = "Setup Graph 45"
                ISetupGraph45.Show()
            Case "ControlMain46"
                ISetupGraph46.Text = "Setup Graph 46"
                ISetupGraph46.Show()
            Case "ControlMain47"
                ISetupGraph47.Text = "Setup Graph 47"
                ISetupGraph47.Show()
            Case "ControlMain48"
                ISetupGraph48.Text = "Setup Graph 48"
                ISetupGraph48.Show()
            Case "ControlMain49"
                ISetupGraph49.Text = "Setup Graph 49"
                ISetupGraph49.Show()
            Case "ControlMain50"
                ISetupGraph50.Text = "Setup Graph 50"
                ISetupGraph50.Show()

        End Select
    End Sub

    ''' <summary>
    ''' Builds a new editor on each click and passes it this control and the current ComPort,
    ''' SetupInfoTemp and DataLogSettingsTemp references. It then shows the editor modally with this
    ''' control as owner, so the handler blocks until the editor closes.
    ''' </summary>
    Private Sub ProfilesMenuItem_Click(sender As Object, e As EventArgs) Handles ProfilesMenuItem.Click
        If SetupInfoTemp.F4ChannelNumber = 20 Then ProfileEditorMenuItem_Click(sender, e) : Return ' an MCT4 opens its program editor
        Dim dialog As New ProfileEditorForm(Me, ComPort, SetupInfoTemp, DataLogSettingsTemp)
        dialog.ShowDialog(Me)
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is disposed
        ' here once ShowDialog returns.
        dialog.Dispose()
    End Sub

    ''' <summary>
    ''' Should run before alarm checks rely on fresh state. _zoneAlarmStates must already have room
    ''' for index 6, because slots 1 to 6 are used and slot 0 never is.
    ''' </summary>
    Public Sub InitializeZoneAlarmSystem()
        For i As Integer = 1 To 6
            ' Replaces any existing state for the zone, so calling this again discards the alarm
            ' state held so far.
            _zoneAlarmStates(i) = New ZoneAlarmState(i)
        Next
        ' Runs after all six states exist, so the Nothing checks in the sync find every zone filled
        ' and copy the legacy flags into them.
        SyncAlarmStatesToLegacyFlags()
    End Sub

    ''' <summary>
    ''' Pushes the legacy flags into the zone state objects, the reverse direction of
    ''' SyncLegacyFlagsFromAlarmStates. It copies the five flags of each of zones 1 to 6, and a zone
    ''' whose slot is Nothing is skipped.
    ''' </summary>
    Private Sub SyncAlarmStatesToLegacyFlags()
        If _zoneAlarmStates(1) IsNot Nothing Then
            _zoneAlarmStates(1).HighAlarmClearFlag = HighAlarmClearFlg1
            _zoneAlarmStates(1).LowAlarmClearFlag = LowAlarmClearFlg1
            _zoneAlarmStates(1).LogHighAlarmFlag = LogHighAlarmFlg1
            _zoneAlarmStates(1).LogLowAlarmFlag = LogLowAlarmFlg1
            _zoneAlarmStates(1).AlarmSilenced = AlarmSilence1
        End If
        If _zoneAlarmStates(2) IsNot Nothing Then
            _zoneAlarmStates(2).HighAlarmClearFlag = HighAlarmClearFlg2
            _zoneAlarmStates(2).LowAlarmClearFlag = LowAlarmClearFlg2
            _zoneAlarmStates(2).LogHighAlarmFlag = LogHighAlarmFlg2
            _zoneAlarmStates(2).LogLowAlarmFlag = LogLowAlarmFlg2
            _zoneAlarmStates(2).AlarmSilenced = AlarmSilence2
        End If
        If _zoneAlarmStates(3) IsNot Nothing Then
            _zoneAlarmStates(3).HighAlarmClearFlag = HighAlarmClearFlg3
            _zoneAlarmStates(3).LowAlarmClearFlag = LowAlarmClearFlg3
            _zoneAlarmStates(3).LogHighAlarmFlag = LogHighAlarmFlg3
            _zoneAlarmStates(3).LogLowAlarmFlag = LogLowAlarmFlg3
            _zoneAlarmStates(3).AlarmSilenced = AlarmSilence3
        End If
        If _zoneAlarmStates(4) IsNot Nothing Then
            _zoneAlarmStates(4).HighAlarmClearFlag = HighAlarmClearFlg4
            _zoneAlarmStates(4).LowAlarmClearFlag = LowAlarmClearFlg4
            _zoneAlarmStates(4).LogHighAlarmFlag = LogHighAlarmFlg4
            _zoneAlarmStates(4).LogLowAlarmFlag = LogLowAlarmFlg4
            _zoneAlarmStates(4).AlarmSilenced = AlarmSilence4
        End If
        If _zoneAlarmStates(5) IsNot Nothing Then
            _zoneAlarmStates(5).HighAlarmClearFlag = HighAlarmClearFlg5
            _zoneAlarmStates(5).LowAlarmClearFlag = LowAlarmClearFlg5
            _zoneAlarmStates(5).LogHighAlarmFlag = LogHighAlarmFlg5
            _zoneAlarmStates(5).LogLowAlarmFlag = LogLowAlarmFlg5
            _zoneAlarmStates(5).AlarmSilenced = AlarmSilence5
        End If
        If _zoneAlarmStates(6) IsNot Nothing Then
            _zoneAlarmStates(6).HighAlarmClearFlag = HighAlarmClearFlg6
            _zoneAlarmStates(6).LowAlarmClearFlag = LowAlarmClearFlg6
            _zoneAlarmStates(6).LogHighAlarmFlag = LogHighAlarmFlg6
            _zoneAlarmStates(6).LogLowAlarmFlag = LogLowAlarmFlg6
            _zoneAlarmStates(6).AlarmSilenced = AlarmSilence6
        End If
    End Sub

    ''' <summary>
    ''' Copies each zone state's five flags back into the numbered public fields. A zone whose slot
    ''' is Nothing is skipped and keeps its previous legacy values.
    ''' </summary>
    Private Sub SyncLegacyFlagsFromAlarmStates()
        If _zoneAlarmStates(1) IsNot Nothing Then
            HighAlarmClearFlg1 = _zoneAlarmStates(1).HighAlarmClearFlag
            LowAlarmClearFlg1 = _zoneAlarmStates(1).LowAlarmClearFlag
            LogHighAlarmFlg1 = _zoneAlarmStates(1).LogHighAlarmFlag
            LogLowAlarmFlg1 = _zoneAlarmStates(1).LogLowAlarmFlag
            AlarmSilence1 = _zoneAlarmStates(1).AlarmSilenced
        End If
        If _zoneAlarmStates(2) IsNot Nothing Then
            HighAlarmClearFlg2 = _zoneAlarmStates(2).HighAlarmClearFlag
            LowAlarmClearFlg2 = _zoneAlarmStates(2).LowAlarmClearFlag
            LogHighAlarmFlg2 = _zoneAlarmStates(2).LogHighAlarmFlag
            LogLowAlarmFlg2 = _zoneAlarmStates(2).LogLowAlarmFlag
            AlarmSilence2 = _zoneAlarmStates(2).AlarmSilenced
        End If
        If _zoneAlarmStates(3) IsNot Nothing Then
            HighAlarmClearFlg3 = _zoneAlarmStates(3).HighAlarmClearFlag
            LowAlarmClearFlg3 = _zoneAlarmStates(3).LowAlarmClearFlag
            LogHighAlarmFlg3 = _zoneAlarmStates(3).LogHighAlarmFlag
            LogLowAlarmFlg3 = _zoneAlarmStates(3).LogLowAlarmFlag
            AlarmSilence3 = _zoneAlarmStates(3).AlarmSilenced
        End If
        If _zoneAlarmStates(4) IsNot Nothing Then
            HighAlarmClearFlg4 = _zoneAlarmStates(4).HighAlarmClearFlag
            LowAlarmClearFlg4 = _zoneAlarmStates(4).LowAlarmClearFlag
            LogHighAlarmFlg4 = _zoneAlarmStates(4).LogHighAlarmFlag
            LogLowAlarmFlg4 = _zoneAlarmStates(4).LogLowAlarmFlag
            AlarmSilence4 = _zoneAlarmStates(4).AlarmSilenced
        End If
        If _zoneAlarmStates(5) IsNot Nothing Then
            HighAlarmClearFlg5 = _zoneAlarmStates(5).HighAlarmClearFlag
            LowAlarmClearFlg5 = _zoneAlarmStates(5).LowAlarmClearFlag
            LogHighAlarmFlg5 = _zoneAlarmStates(5).LogHighAlarmFlag
            LogLowAlarmFlg5 = _zoneAlarmStates(5).LogLowAlarmFlag
            AlarmSilence5 = _zoneAlarmStates(5).AlarmSilenced
        End If
        If _zoneAlarmStates(6) IsNot Nothing Then
            HighAlarmClearFlg6 = _zoneAlarmStates(6).HighAlarmClearFlag
            LowAlarmClearFlg6 = _zoneAlarmStates(6).LowAlarmClearFlag
            LogHighAlarmFlg6 = _zoneAlarmStates(6).LogHighAlarmFlag
            LogLowAlarmFlg6 = _zoneAlarmStates(6).LogLowAlarmFlag
            AlarmSilence6 = _zoneAlarmStates(6).AlarmSilenced
        End If
    End Sub

    ''' <summary>
    ''' Checks zones 1 to 6 in order and then publishes the results to the legacy flags in one step.
    ''' Code that reads those fields during the loop still sees the previous pass's values.
    ''' </summary>
    Public Sub CheckAllZoneAlarms()
        For i As Integer = 1 To 6
            CheckZoneAlarm(i)
        Next
        ' Must follow the loop; running it first would publish the states from before this pass.
        SyncLegacyFlagsFromAlarmStates()
    End Sub

    ''' <summary>
    ''' Evaluates one zone. A number outside 1 to 6 is ignored without error, so CheckZoneAlarm(0)
    ''' or CheckZoneAlarm(7) returns at once.
    ''' </summary>
    Public Sub CheckZoneAlarm(zoneNumber As Integer)
        If zoneNumber < 1 OrElse zoneNumber > 6 Then Return
        ' Creates the state on first use, so a zone can be checked even if
        ' InitializeZoneAlarmSystem has not run. Such a state is not seeded from the legacy flags.
        If _zoneAlarmStates(zoneNumber) Is Nothing Then
            _zoneAlarmStates(zoneNumber) = New ZoneAlarmState(zoneNumber)
        End If

        ' The config is rebuilt from SetupInfoTemp on every call, so the enable settings reflect
        ' its current contents rather than a cached copy.
        Dim config As New ZoneAlarmConfig(SetupInfoTemp, zoneNumber)
        Dim state As ZoneAlarmState = _zoneAlarmStates(zoneNumber)
        ' The process value is read once, and the same reading feeds both the high check and the
        ' low check.
        Dim currentPV As Double = GetZoneProcessValue(zoneNumber)
        Dim alarmGroupBox As SoftAlarms.GroupBoxShim = GetAlarmGroupBox(zoneNumber)
        Dim highAlarmLabel As System.Windows.Forms.Label = GetHighAlarmLabel(zoneNumber)
        Dim lowAlarmLabel As System.Windows.Forms.Label = GetLowAlarmLabel(zoneNumber)

        ' The high and low checks are independent: both, one or neither runs, depending on the
        ' config. When both are enabled, high runs first. Each check receives the same state
        ' object and group box but its own label.
        If config.HighAlarmEnabled Then
            CheckHighAlarm(config, state, currentPV, alarmGroupBox, highAlarmLabel)
        End If

        If config.LowAlarmEnabled Then
            CheckLowAlarm(config, state, currentPV, alarmGroupBox, lowAlarmLabel)
        End If
    End Sub

End Class
