Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Smart-copy parameter config to a trend session using this priority:
    ''' 1. Copy from active logging session (in-memory via LoggingService)
    ''' 2. Copy from most recent permanent session (via DB)
    ''' 3. Generate fresh from parameter definitions
    ''' </summary>
    Private Sub CopyParameterConfigToTrendSession(dbManager As DatabaseManager, trendSessionId As Integer)
        ' Example: with logging active on session 42 that has config rows, those rows are copied
        ' and the method returns. If session 42 has no rows, the database's most recent permanent
        ' session is tried next, and fresh generation runs only if that gives no rows either.
        Try
            Dim sourceSessionId As Integer = 0

            ' Priority 1: Active logging session config
            If _loggingService IsNot Nothing AndAlso _loggingService.IsLogging Then
                sourceSessionId = _loggingService.CurrentSessionId
                If sourceSessionId > 0 AndAlso dbManager.GetSessionParameterConfig(sourceSessionId).Count = 0 Then
                    sourceSessionId = 0
                End If
            End If

            ' Priority 2: Most recent permanent session config from DB
            If sourceSessionId <= 0 Then
                ' A result of zero or less means no usable session, which skips the copy and falls
                ' through to fresh generation.
                sourceSessionId = dbManager.GetMostRecentPermanentSessionId()
            End If

            ' Copy config if we found a source
            If sourceSessionId > 0 Then
                ' Verify the source actually has config rows
                Dim existingConfig = dbManager.GetSessionParameterConfig(sourceSessionId)
                ' A source with no rows would give the trend session an empty config, so it is
                ' treated the same as having no source.
                If existingConfig.Count > 0 Then
                    dbManager.CopySessionParameterConfig(sourceSessionId, trendSessionId, True)
                    ' Returning here keeps fresh generation from overwriting the copied rows.
                    Return
                End If
            End If

            ' Priority 3: Generate fresh from parameter definitions
            GenerateFreshParameterConfig(dbManager, trendSessionId)

        Catch ex As Exception
            ' If copy fails, try generating fresh as fallback
            Try
                ' Any exception in the lookup or copy lands here. If this fallback fails too, that
                ' exception is discarded, so the caller never sees an error from this method.
                GenerateFreshParameterConfig(dbManager, trendSessionId)
            Catch ex2 As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Generate a fresh parameter config for a new session from all parameter definitions.
    ''' </summary>
    Private Sub GenerateFreshParameterConfig(dbManager As DatabaseManager, trendSessionId As Integer)
        ' Exceptions from loading definitions or saving are swallowed. If loading fails, nothing
        ' is saved for the session.
        Try
            Dim defs = dbManager.GetAllParameterDefinitions()
            Dim freshConfig As New List(Of SessionParameterConfigItem)
            For Each def In defs
                ' Every definition starts with its default name and units, shown on the chart but
                ' not data logged. An empty definition list saves an empty config.
                freshConfig.Add(New SessionParameterConfigItem() With {.ParameterId = def.ParameterId, .DisplayName = def.DefaultDisplayName, .Units = def.DefaultUnits, .IsEnabledChart = True, .IsEnabledDataLog = False})
            Next
            dbManager.SaveSessionParameterConfig(trendSessionId, freshConfig)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Nothing below runs unless ReadOnly1 is False or F4ChannelNumber is 20. The user note and
    ''' audit entry are written before the controller is touched, so they are recorded even when the
    ''' write later times out.
    ''' </summary>
    Private Sub Toggle1_Click(sender As Object, e As EventArgs) Handles Toggle1.Click
        ' Called first on every click, before the read-only check, with the panel and every shared
        ' setup object.
        SelectForm.Used(Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If SetupInfoTemp.ReadOnly1 = False Or SetupInfoTemp.F4ChannelNumber = 20 Then
            If DataTimer.Enabled Then
                ' Runs only while DataTimer is enabled. Line feeds in the event label become
                ' spaces so the note stays on one line: a label "Heater", line feed, "Zone" gives
                ' "Heater Zone Changed by User".
                AddUser.Note(SetupInfoTemp.EventText1.Replace(vbLf, " ") + " Changed by User", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
            End If
            If Toggle1.Checked Then
                AddAudit.Controller(Me, "NA", "NA", "Event 1 Set On", SetupInfoTemp, DataLogSettingsTemp)
            Else
                AddAudit.Controller(Me, "NA", "NA", "Event 1 Set Off", SetupInfoTemp, DataLogSettingsTemp)
            End If
            ' Chooses between two register schemes. F4ChannelNumber 0, or a value strictly between
            ' 9 and 11 (10 for a whole number), writes to Event1Addr plus RuiOffset with 62 for on
            ' and 63 for off. Any other channel number writes to Event1Addr itself with 0 for on
            ' and 1 for off.
            If SetupInfoTemp.F4ChannelNumber = 0 Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
                ' Defines the write in slot 0. The value is assigned to Register(0, 0) just after,
                ' and nothing is sent until UpdateOnce.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event1Addr + SetupInfoTemp.RuiOffset, My.Forms.MainStartup.UpdateRate0)
                If Toggle1.Checked Then
                    ComPort.Register(0, 0) = 62
                Else
                    ComPort.Register(0, 0) = 63
                End If
            Else
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event1Addr, My.Forms.MainStartup.UpdateRate0)
                If Toggle1.Checked Then
                    ComPort.Register(0, 0) = 0
                Else
                    ComPort.Register(0, 0) = 1
                End If
            End If
            ' Waits for slot 0 to be free before sending. The timeout is a count of polls with no
            ' delay, not a time: with TimeoutCount 3 and the port busy throughout, c goes 1, 2, 3,
            ' message 27 appears at 3, CommError becomes True and the loop stops.
            Dim c As Integer = 0
            Do While ComPort.IsBusy(0) And c < MainStartup.TimeoutCount And Not CommError
                c = c + 1
                If c = MainStartup.TimeoutCount Then
                    MessageBox.Show("27-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            Loop
            ' Reaching this with c below TimeoutCount clears the flag. That includes c = 0 when
            ' CommError was already True.
            If c < MainStartup.TimeoutCount Then
                CommError = False
            End If
            ' Sends the defined write once. The second wait below holds the handler until it
            ' completes, so GetResult reads this transaction's result.
            ComPort.UpdateOnce(0)
            c = 0
            Do While ComPort.IsBusy(0) And c < MainStartup.TimeoutCount And Not CommError
                c = c + 1
                If c = MainStartup.TimeoutCount Then
                    MessageBox.Show("28-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            Loop
            If CommError = True Then Exit Sub
            If c < MainStartup.TimeoutCount Then
                CommError = False
            End If
            ' Only a result of exactly 10 triggers the single retry below. Any other result, zero
            ' or not, ends the handler.
            Dim d As Short = ComPort.GetResult(0)
            If d <> 0 AndAlso d = 10 Then
                ' The retry redefines slot 0 at Event1Addr plus RuiOffset whichever scheme was
                ' chosen above, and sends without assigning Register(0, 0) again. Its wait shows
                ' message 29 when it runs out of polls.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event1Addr + SetupInfoTemp.RuiOffset, My.Forms.MainStartup.UpdateRate0)
                ComPort.UpdateOnce(0)
                c = 0
                Do While ComPort.IsBusy(0) And c < MainStartup.TimeoutCount And Not CommError
                    c = c + 1
                    If c = MainStartup.TimeoutCount Then
                        MessageBox.Show("29-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                        CommError = True
                    End If
                Loop
                If c < MainStartup.TimeoutCount Then
                    CommError = False
                End If
                Dim f As Short = ComPort.GetResult(0)
                If f <> 0 Then
                    f = f
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as Toggle1_Click for event 2, gated by ReadOnly2 and using Event2Addr,
    ''' EventText2 and the "Event 2" audit wording.
    ''' </summary>
    Private Sub Toggle2_Click(sender As Object, e As EventArgs) Handles Toggle2.Click
        SelectForm.Used(Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If SetupInfoTemp.ReadOnly2 = False Or SetupInfoTemp.F4ChannelNumber = 20 Then
            If DataTimer.Enabled Then
                AddUser.Note(SetupInfoTemp.EventText2.Replace(vbLf, " ") + " Changed by User", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
            End If
            If Toggle2.Checked Then
                AddAudit.Controller(Me, "NA", "NA", "Event 2 Set On", SetupInfoTemp, DataLogSettingsTemp)
            Else
                AddAudit.Controller(Me, "NA", "NA", "Event 2 Set Off", SetupInfoTemp, DataLogSettingsTemp)
            End If
            ' Same scheme choice: channel 0 or 10 writes 62 or 63 at Event2Addr plus RuiOffset,
            ' and other channels write 0 or 1 at Event2Addr.
            If SetupInfoTemp.F4ChannelNumber = 0 Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event2Addr + SetupInfoTemp.RuiOffset, My.Forms.MainStartup.UpdateRate0)
                If Toggle2.Checked Then
                    ComPort.Register(0, 0) = 62
                Else
                    ComPort.Register(0, 0) = 63
                End If
            Else
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event2Addr, My.Forms.MainStartup.UpdateRate0)
                If Toggle2.Checked Then
                    ComPort.Register(0, 0) = 0
                Else
                    ComPort.Register(0, 0) = 1
                End If
            End If
            ' Message numbers 27, 28 and 29 are shared with the other toggles. They identify the
            ' wait stage (before send, after send, retry) but not which event failed.
            Dim c As Integer = 0
            Do While ComPort.IsBusy(0) And c < MainStartup.TimeoutCount And Not CommError
                c = c + 1
                If c = MainStartup.TimeoutCount Then
                    MessageBox.Show("27-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            Loop
            If c < MainStartup.TimeoutCount Then
                CommError = False
            End If
            ComPort.UpdateOnce(0)
            c = 0
            Do While ComPort.IsBusy(0) And c < MainStartup.TimeoutCount And Not CommError
                c = c + 1
                If c = MainStartup.TimeoutCount Then
                    MessageBox.Show("28-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            Loop
            If CommError = True Then Exit Sub
            If c < MainStartup.TimeoutCount Then
                CommError = False
            End If
            Dim d As Short = ComPort.GetResult(0)
            ' Retry for event 2, again at the offset address whatever the channel scheme.
            If d <> 0 AndAlso d = 10 Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event2Addr + SetupInfoTemp.RuiOffset, My.Forms.MainStartup.UpdateRate0)
                ComPort.UpdateOnce(0)
                c = 0
                Do While ComPort.IsBusy(0) And c < MainStartup.TimeoutCount And Not CommError
                    c = c + 1
                    If c = MainStartup.TimeoutCount Then
                        MessageBox.Show("29-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                        CommError = True
                    End If
                Loop
                If c < MainStartup.TimeoutCount Then
                    CommError = False
                End If
                Dim f As Short = ComPort.GetResult(0)
                If f <> 0 Then
                    f = f
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as Toggle1_Click for event 3, gated by ReadOnly3 and using Event3Addr,
    ''' EventText3 and the "Event 3" audit wording.
    ''' </summary>
    Private Sub Toggle3_Click(sender As Object, e As EventArgs) Handles Toggle3.Click
        SelectForm.Used(Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If SetupInfoTemp.ReadOnly3 = False Or SetupInfoTemp.F4ChannelNumber = 20 Then
            If DataTimer.Enabled Then
                AddUser.Note(SetupInfoTemp.EventText3.Replace(vbLf, " ") + " Changed by User", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
            End If
            If Toggle3.Checked Then
                AddAudit.Controller(Me, "NA", "NA", "Event 3 Set On", SetupInfoTemp, DataLogSettingsTemp)
            Else
                AddAudit.Controller(Me, "NA", "NA", "Event 3 Set Off", SetupInfoTemp, DataLogSettingsTemp)
            End If
            ' Channel 0 or 10 writes 62 or 63 at Event3Addr plus RuiOffset. Other channel numbers
            ' write 0 or 1 at Event3Addr.
            If SetupInfoTemp.F4ChannelNumber = 0 Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event3Addr + SetupInfoTemp.RuiOffset, My.Forms.MainStartup.UpdateRate0)
                If Toggle3.Checked Then
                    ComPort.Register(0, 0) = 62
                Else
                    ComPort.Register(0, 0) = 63
                End If
            Else
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event3Addr, My.Forms.MainStartup.UpdateRate0)
                If Toggle3.Checked Then
                    ComPort.Register(0, 0) = 0
                Else
                    ComPort.Register(0, 0) = 1
                End If
            End If
            Dim c As Integer = 0
            Do While ComPort.IsBusy(0) And c < MainStartup.TimeoutCount And Not CommError
                c = c + 1
                If c = MainStartup.TimeoutCount Then
                    MessageBox.Show("27-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            Loop
            If c < MainStartup.TimeoutCount Then
                CommError = False
            End If
            ' Runs even when the wait above timed out. With TimeoutCount above zero, CommError
            ' then being True makes the next wait loop skip, and the check after it clears the
            ' flag.
            ComPort.UpdateOnce(0)
            c = 0
            Do While ComPort.IsBusy(0) And c < MainStartup.TimeoutCount And Not CommError
                c = c + 1
                If c = MainStartup.TimeoutCount Then
                    MessageBox.Show("28-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            Loop
            If CommError = True Then Exit Sub
            If c < MainStartup.TimeoutCount Then
                CommError = False
            End If
            Dim d As Short = ComPort.GetResult(0)
            If d <> 0 AndAlso d = 10 Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event3Addr + SetupInfoTemp.RuiOffset, My.Forms.MainStartup.UpdateRate0)
                ComPort.UpdateOnce(0)
                c = 0
                Do While ComPort.IsBusy(0) And c < MainStartup.TimeoutCount And Not CommError
                    c = c + 1
                    If c = MainStartup.TimeoutCount Then
                        MessageBox.Show("29-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                        CommError = True
                    End If
                Loop
                If c < MainStartup.TimeoutCount Then
                    CommError = False
                End If
                Dim f As Short = ComPort.GetResult(0)
                If f <> 0 Then
                    f = f
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as Toggle1_Click for event 4, gated by ReadOnly4 and using Event4Addr,
    ''' EventText4 and the "Event 4" audit wording.
    ''' </summary>
    Private Sub Toggle4_Click(sender As Object, e As EventArgs) Handles Toggle4.Click
        SelectForm.Used(Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If SetupInfoTemp.ReadOnly4 = False Or SetupInfoTemp.F4ChannelNumber = 20 Then
            If DataTimer.Enabled Then
                AddUser.Note(SetupInfoTemp.EventText4.Replace(vbLf, " ") + " Changed by User", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
            End If
            If Toggle4.Checked Then
                AddAudit.Controller(Me, "NA", "NA", "Event 4 Set On", SetupInfoTemp, DataLogSettingsTemp)
            Else
                AddAudit.Controller(Me, "NA", "NA", "Event 4 Set Off", SetupInfoTemp, DataLogSettingsTemp)
            End If
            ' Channel 0 or 10 writes 62 or 63 at Event4Addr plus RuiOffset. Other channel numbers
            ' write 0 or 1 at Event4Addr.
            If SetupInfoTemp.F4ChannelNumber = 0 Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event4Addr + SetupInfoTemp.RuiOffset, My.Forms.MainStartup.UpdateRate0)
                If Toggle4.Checked Then
                    ComPort.Register(0, 0) = 62
                Else
                    ComPort.Register(0, 0) = 63
                End If
            Else
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event4Addr, My.Forms.MainStartup.UpdateRate0)
                If Toggle4.Checked Then
                    ComPort.Register(0, 0) = 0
                Else
                    ComPort.Register(0, 0) = 1
                End If
            End If
            Dim c As Integer = 0
            Do While ComPort.IsBusy(0) And c < MainStartup.TimeoutCount And Not CommError
                c = c + 1
                If c = MainStartup.TimeoutCount Then
                    MessageBox.Show("27-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            Loop
            If c < MainStartup.TimeoutCount Then
                CommError = False
            End If
            ComPort.UpdateOnce(0)
            c = 0
            Do While ComPort.IsBusy(0) And c < MainStartup.TimeoutCount And Not CommError
                c = c + 1
                If c = MainStartup.TimeoutCount Then
                    MessageBox.Show("28-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                    CommError = True
                End If
            Loop
            If CommError = True Then Exit Sub
            If c < MainStartup.TimeoutCount Then
                CommError = False
            End If
            ' GetResult is read even after a timeout, so a result of 10 still starts the retry
            ' below.
            Dim d As Short = ComPort.GetResult(0)
            If d <> 0 AndAlso d = 10 Then
                ' Retry at Event4Addr plus RuiOffset, sent without a new register value.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Event4Addr + SetupInfoTemp.RuiOffset, My.Forms.MainStartup.UpdateRate0)
                ComPort.UpdateOnce(0)
                c = 0
                Do While ComPort.IsBusy(0) And c < MainStartup.TimeoutCount And Not CommError
                    c = c + 1
                    If c = MainStartup.TimeoutCount Then
                        MessageBox.Show("29-Communications Error, Please check serial port settings, Ethernet IP Address and or restart PC")
                        CommError = True
                    End If
                Loop
                If c < MainStartup.TimeoutCount Then
                    CommError = False
                End If
                Dim f As Short = ComPort.GetResult(0)
                If f <> 0 Then
                    f = f
                End If
            End If
        End If
    End Sub

End Class
