Imports MQTTnet
Imports MQTTnet.Client

Partial Public Class Control1
    Inherits Form

    ''' <summary>
    ''' Switches loop 3 to automatic mode. On a non-20 channel it writes 10 to Mode3Addr, reads
    ''' Mode3ActiveAddr back, updates the label and optionally audits the change. On channel 20 it
    ''' only sends a preset of register 9. In both cases, when the last exchange succeeded and the
    ''' label shows Auto (always on channel 20), it then publishes "Auto" over MQTT. Any exception,
    ''' including one from the awaited publish, ends in the message box of the Catch block.
    ''' </summary>
    Private Async Sub Auto3Btn_Click(sender As Object, e As EventArgs) Handles Auto3Btn.Click
        Dim writeWaitCount As Integer
        Dim readWaitCount As Integer
        Dim writeResult As Short

        Try
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                    Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                    ReportSettingsTemp, Tolerance, PidSets)

            ' When re-authentication is on, the login dialog must close before the check below.
            If MainStartup.Menus.ReAuthenticationCkBx = True Then
                Login1.ShowDialog()
            End If

            ' VB's And/Or do not short-circuit, so Login1.DialogResult is read even when
            ' re-authentication is off. Changes go ahead only
            ' for an accepted login with LoginFlag set, or when re-authentication is disabled.
            If (Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True) Or (MainStartup.Menus.ReAuthenticationCkBx = False) Then
                ' The label is captured before the write so the audit entry can record the old
                ' mode next to the new one.
                TempControlMode = CMode3Label.Text
                ' The setpoint boxes switch before the controller answers, so they show
                ' closed-loop entry even if the write later fails.
                PowerSP3.Visible = False
                ClosedLoopSP3.Visible = True

                If SetupInfoTemp.F4ChannelNumber <> 20 Then
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode3Addr, MainStartup.UpdateRate0)
                    ' The value is placed in slot (0,0) after PresetSingleRegister sets up the
                    ' request and before UpdateOnce sends it.
                    ComPort.Register(0, 0) = ControlMode.Auto
                    ComPort.UpdateOnce(0)
                    writeWaitCount = 0
                    ControlMain.CommError = False
                    ' This counts passes while the port is busy. If writeWaitCount reaches TimeoutCount, the
                    ' message is shown once and CommError becomes True, which also ends the loop.
                    Do While ComPort.IsBusy(0) And (writeWaitCount < MainStartup.TimeoutCount) And (ControlMain.CommError = False)
                        writeWaitCount += 1
                        If writeWaitCount = MainStartup.TimeoutCount Then
                            MessageBox.Show("69-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    ' When writeWaitCount stays below TimeoutCount, CommError is cleared again. With
                    ' TimeoutCount 500 and 500 busy passes, writeWaitCount ends at 500 and the error stays set.
                    If writeWaitCount < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    Else
                    End If

                    writeResult = ComPort.GetResult(0)
                    ' The read-back runs only when the write result is 0. Otherwise the label and
                    ' audit are left as they were, and the MQTT publish below is skipped.
                    If writeResult = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode3ActiveAddr, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        readWaitCount = 0
                        ' The same bounded wait as above, applied to the read request.
                        Do While ComPort.IsBusy(0) And (readWaitCount < MainStartup.TimeoutCount) And (ControlMain.CommError = False)
                            readWaitCount += 1
                            If readWaitCount = MainStartup.TimeoutCount Then
                                MessageBox.Show("70-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If readWaitCount < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        Else
                        End If

                        ' The read value lands in the same slot the write used. 10, 54 and 62 map
                        ' to Auto, Manual and Off, and anything else shows Error.
                        Select Case ComPort.Register(0, 0)
                            Case ControlMode.Auto
                                CMode3Label.Text = "Auto"
                                ' Only a confirmed Auto moves the "PID 3 Setpoint" series to axis
                                ' 1. The ?. skips this when no chart manager exists.
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", AxisIDc.Right)
                                Check.RightAxis(SetupInfoTemp, ControlMain)
                            Case ControlMode.Manual
                                CMode3Label.Text = "Manual"
                            Case ControlMode.Off
                                CMode3Label.Text = "Off"
                            Case Else
                                CMode3Label.Text = "Error"
                        End Select

                        If MainStartup.Menus.AuditEnableCkBx = True Then
                            ' The old mode and the freshly read label are logged, so a failed read
                            ' records "Error" as the new mode.
                            AddAudit.Controller(ControlMain, TempControlMode, CMode3Label.Text, "Change Control Mode " & SetupInfoTemp.ZoneName3, SetupInfoTemp, DataLogSettingsTemp)
                        End If

                    End If
                Else
                    ' Channel 20 uses register 9 instead of Mode3Addr. No wait,
                    ' read-back, label change or audit follows here.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 9, MainStartup.UpdateRate0)
                    ' The Auto value depends on ManualStatus. For example, 5 gives 1, 6 gives 2,
                    ' and 4 gives 0. A status outside 0–7 leaves slot (0,0) holding whatever
                    ' it had.
                    Select Case ControlMain.ManualStatus
                        Case 0
                            ComPort.Register(0, 0) = 0
                        Case 1
                            ComPort.Register(0, 0) = 1
                        Case 2
                            ComPort.Register(0, 0) = 2
                        Case 3
                            ComPort.Register(0, 0) = 3
                        Case 4
                            ComPort.Register(0, 0) = 0
                        Case 5
                            ComPort.Register(0, 0) = 1
                        Case 6
                            ComPort.Register(0, 0) = 2
                        Case 7
                            ComPort.Register(0, 0) = 3
                    End Select
                    ComPort.UpdateOnce(0)


                End If

                Login1.Dispose()
                ' The payload is the fixed text "Auto", sent only when the label shows Auto. It is
                ' retained with at-least-once QoS, so the broker hands the last mode to new
                ' subscribers. For example, WelvimexNumber 2 gives topic "WELVIMEX/C2/CMode3".
                If (MainStartup.mqClient IsNot Nothing AndAlso MainStartup.mqClient.IsConnected AndAlso ComPort.GetResult(0) = 0 AndAlso (SetupInfoTemp.F4ChannelNumber = 20 Or CMode3Label.Text = "Auto")) Then
                    Dim payload As String = "Auto"
                    Dim topic As String = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString & "/" & "CMode3"
                    Dim m As MqttApplicationMessage = (New MqttApplicationMessageBuilder).WithTopic(topic).WithPayload(payload).WithAtLeastOnceQoS().WithRetainFlag(True).Build
                    Await MainStartup.mqClient.PublishAsync(m)
                End If
            Else
                ' On a rejected login, nothing is written or published.
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the Auto handler for manual mode. It writes 54 and shows the power setpoint instead
    ''' of the closed-loop one. On channel 20 it picks values 4–7, and it publishes "Man".
    ''' </summary>
    Private Async Sub Manual3Btn_Click(sender As Object, e As EventArgs) Handles Manual3Btn.Click
        Dim writeWaitCount As Integer
        Dim readWaitCount As Integer
        Dim writeResult As Short

        Try

            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                    Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                    ReportSettingsTemp, Tolerance, PidSets)
            If MainStartup.Menus.ReAuthenticationCkBx = True Then
                Login1.ShowDialog()
            End If

            ' The same gate as the Auto handler: an OK login with LoginFlag set, or
            ' re-authentication turned off.
            If (Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True) Or (MainStartup.Menus.ReAuthenticationCkBx = False) Then
                TempControlMode = CMode3Label.Text
                ' Manual shows the power setpoint box and hides the closed-loop one, the reverse
                ' of Auto.
                PowerSP3.Visible = True
                ClosedLoopSP3.Visible = False

                If SetupInfoTemp.F4ChannelNumber <> 20 Then

                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode3Addr, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = ControlMode.Manual
                    ComPort.UpdateOnce(0)
                    writeWaitCount = 0
                    ControlMain.CommError = False
                    ' A bounded busy wait. Reaching TimeoutCount shows error 71 and sets
                    ' CommError, which stops the loop.
                    Do While ComPort.IsBusy(0) And (writeWaitCount < MainStartup.TimeoutCount) And (ControlMain.CommError = False)
                        writeWaitCount += 1
                        If writeWaitCount = MainStartup.TimeoutCount Then
                            MessageBox.Show("71-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If writeWaitCount < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    Else
                    End If

                    writeResult = ComPort.GetResult(0)
                    ' A non-zero write result skips the read-back, so the label keeps its previous
                    ' text.
                    If writeResult = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode3ActiveAddr, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        readWaitCount = 0
                        ' The second wait covers the read of Mode3ActiveAddr and reports error 72
                        ' on timeout.
                        Do While ComPort.IsBusy(0) And (readWaitCount < MainStartup.TimeoutCount) And (ControlMain.CommError = False)
                            readWaitCount += 1
                            If readWaitCount = MainStartup.TimeoutCount Then
                                MessageBox.Show("72-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If readWaitCount < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        Else
                        End If

                        Select Case ComPort.Register(0, 0)
                            Case ControlMode.Auto
                                CMode3Label.Text = "Auto"
                            Case ControlMode.Manual
                                CMode3Label.Text = "Manual"

                                ' Here the chart axis change follows a confirmed Manual (54), not
                                ' Auto.
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", AxisIDc.Right)
                            Case ControlMode.Off
                                CMode3Label.Text = "Off"
                            Case Else
                                CMode3Label.Text = "Error"
                        End Select

                        If MainStartup.Menus.AuditEnableCkBx = True Then
                            AddAudit.Controller(ControlMain, TempControlMode, CMode3Label.Text, "Change Control Mode " & SetupInfoTemp.ZoneName3, SetupInfoTemp, DataLogSettingsTemp)
                        End If
                    End If
                Else
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 9, MainStartup.UpdateRate0)
                    ' The Manual value is always 4 plus ManualStatus mod 4 for statuses 0–7. For
                    ' example, 1 gives 5 and 6 gives 6.
                    Select Case ControlMain.ManualStatus
                        Case 0
                            ComPort.Register(0, 0) = 4
                        Case 1
                            ComPort.Register(0, 0) = 5
                        Case 2
                            ComPort.Register(0, 0) = 6
                        Case 3
                            ComPort.Register(0, 0) = 7
                        Case 4
                            ComPort.Register(0, 0) = 4
                        Case 5
                            ComPort.Register(0, 0) = 5
                        Case 6
                            ComPort.Register(0, 0) = 6
                        Case 7
                            ComPort.Register(0, 0) = 7
                    End Select
                    ComPort.UpdateOnce(0)
                End If

                Login1.Dispose()

                If (MainStartup.mqClient IsNot Nothing AndAlso MainStartup.mqClient.IsConnected AndAlso ComPort.GetResult(0) = 0 AndAlso (SetupInfoTemp.F4ChannelNumber = 20 Or CMode3Label.Text = "Manual")) Then
                    ' "Man" is published after a successful exchange, on the channel 20 branch or
                    ' when the read-back confirmed manual mode.
                    Dim payload As String = "Man"
                    Dim topic As String = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString & "/" & "CMode3"
                    Dim m As MqttApplicationMessage = (New MqttApplicationMessageBuilder).WithTopic(topic).WithPayload(payload).WithAtLeastOnceQoS().WithRetainFlag(True).Build
                    Await MainStartup.mqClient.PublishAsync(m)
                End If
            Else
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
