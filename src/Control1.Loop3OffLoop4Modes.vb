Partial Public Class Control1
    Inherits System.Windows.Forms.Form

    Private Async Sub OffBtn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OffBtn3.Click

        Try

            ' Runs before the re-login check, so it runs even when the login later fails.
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me,
               Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit,
               ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit,
               DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If MainStartup.Menus.ReAuthenticationCkBx = True Then Login1.ShowDialog()
            ' And binds tighter than Or, so the condition reads (dialog OK And LoginFlag) Or
            ' re-auth off. With re-auth off, the dialog result and LoginFlag are ignored and the
            ' change always goes ahead.
            If Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then

                ' Saves the mode as the label showed it before the change, so the audit entry can
                ' record the old and new text.
                TempControlMode = CMode3Label.Text
                'Set a/m in PLC3   
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode3Addr, MainStartup.UpdateRate0)
                ' Slot 0 is set up by the line above; this value is what gets written to
                ' Mode3Addr. The readback Select below maps 62 to "Off".
                ComPort.Register(0, 0) = ControlMode.Off 'Off Mode
                ComPort.UpdateOnce(0)
                Dim n As Integer = 0
                ControlMain.CommError = False
                ' Busy-waits on slot 0. For example, with TimeoutCount = 500, a request still busy
                ' after 500 passes sets n to 500, shows the error and sets CommError, which ends
                ' the loop.
                Do While ComPort.IsBusy(0) And n < MainStartup.TimeoutCount And Not (ControlMain.CommError)
                    n = n + 1
                    If n = MainStartup.TimeoutCount Then
                        MessageBox.Show("73-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                ' Clears CommError whenever the wait finished early.
                If n < MainStartup.TimeoutCount Then ControlMain.CommError = False
                Dim modeWritten As Boolean = n < MainStartup.TimeoutCount AndAlso ComPort.GetResult(0) = 0
                ' Only a zero result from the write leads to the readback, label update and audit.
                ' The MQTT publish sits outside this block and runs only when the write succeeded.
                If ComPort.GetResult(0) = 0 Then


                    ' Reads the active-mode register, which is separate from the one just written.
                    ' It reuses slot 0, so after the wait Register(0, 0) holds the read value and
                    ' no longer holds the 62 that was written.
                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode3ActiveAddr, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)

                    Dim n3 As Integer = 0
                    Do While ComPort.IsBusy(0) And n3 < MainStartup.TimeoutCount And Not (ControlMain.CommError)
                        n3 = n3 + 1
                        If n3 = MainStartup.TimeoutCount Then
                            MessageBox.Show("74-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If n3 < MainStartup.TimeoutCount Then ControlMain.CommError = False
                    ' The label shows the mode the controller reports, not the one requested. If
                    ' the write went through but the readback returns 54, the label shows
                    ' "Manual".
                    Select Case ComPort.Register(0, 0)
                        Case ControlMode.Auto 'Auto
                            CMode3Label.Text = "Auto"
                        Case ControlMode.Manual 'Manual
                            CMode3Label.Text = "Manual"
                        Case ControlMode.Off
                            CMode3Label.Text = "Off"     'Off

                            ' For loop 3, only an Off readback moves the setpoint series to axis 1
                            ' and rechecks the right axis. The ?. skips the move when no chart
                            ' manager exists.
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", AxisIDc.Right)
                            Check.RightAxis(SetupInfoTemp, ControlMain)
                        Case Else
                            CMode3Label.Text = "Error"
                    End Select
                    ' Audits the label text before and after the change, so an unexpected readback
                    ' is logged as "Error".
                    If MainStartup.Menus.AuditEnableCkBx = True Then AddAudit.Controller(ControlMain, TempControlMode, CMode3Label.Text, "Change Control Mode " & SetupInfoTemp.ZoneName3, SetupInfoTemp, DataLogSettingsTemp)

                End If
                ' Reached whether or not the dialog was shown.
                Login1.Dispose()

                '////////////////////////////////////////////////////////////////////////////
                'MQTT Publish
                '/////////////////////////////////////////////////////////////////////////////
                If MainStartup.mqClient Is Nothing OrElse Not MainStartup.mqClient.IsConnected OrElse Not modeWritten Then
                Else
                    ' The payload is fixed by the button, not taken from the readback. A retained
                    ' "Off" can therefore differ from what the label shows.
                    Dim payload = "Off"
                    ' With WelvimexNumber = 2, the topic is "WELVIMEX/C2/CMode3". The zone number is fixed
                    ' in the topic.
                    Dim topic As String = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString() & "/CMode3"

                    ' With QoS 1 the broker may deliver the message more than once. The retain
                    ' flag makes the broker hand this mode to clients that subscribe later.
                    Dim msg As MQTTnet.MqttApplicationMessage =
                        New MQTTnet.MqttApplicationMessageBuilder().WithTopic(topic).WithPayload(payload).WithAtLeastOnceQoS().WithRetainFlag(True).Build()

                    ' This is the only await in the handler. Because the handler is an Async Sub,
                    ' a failure here still lands in the Catch below.
                    Await MQTTnet.Client.MqttClientExtensions.PublishAsync(MainStartup.mqClient, msg)
                End If
            Else
                ' Shown when re-auth is on and either the dialog did not return OK or LoginFlag is
                ' False. No register is touched.
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If

        Catch ex As Exception
            ' Every failure, including errors from ComPort or the MQTT publish, ends here. Nothing
            ' already written or relabelled is undone.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Async Sub Auto4Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Auto4Btn.Click

        Try

            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me,
               Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit,
               ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit,
               DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' Same gate as the loop 3 Off handler: with re-auth off, the change always proceeds.
            If MainStartup.Menus.ReAuthenticationCkBx = True Then Login1.ShowDialog()
            If Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then
                TempControlMode = CMode4Label.Text
                ' The setpoint controls are switched to the closed-loop entry before the write, so
                ' they change even if the write or readback then fails.
                PowerSP4.Visible = False
                ClosedLoopSP4.Visible = True
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode4Addr, MainStartup.UpdateRate0)
                ' The Select below maps the value 10 to "Auto".
                ComPort.Register(0, 0) = ControlMode.Auto 'Auto Mode
                ComPort.UpdateOnce(0)
                Dim n As Integer = 0
                ControlMain.CommError = False
                ' Uses the same bounded wait and CommError handling as the other handlers. Only
                ' the message number differs.
                Do While ComPort.IsBusy(0) And n < MainStartup.TimeoutCount And Not (ControlMain.CommError)
                    n = n + 1
                    If n = MainStartup.TimeoutCount Then
                        MessageBox.Show("75-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                If n < MainStartup.TimeoutCount Then ControlMain.CommError = False
                Dim modeWritten As Boolean = n < MainStartup.TimeoutCount AndAlso ComPort.GetResult(0) = 0
                ' Here too, the readback and audit only run on a zero write result. The MQTT
                ' publish also runs only when the write succeeded.
                If ComPort.GetResult(0) = 0 Then

                    'Confirm A/M status
                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode4ActiveAddr, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)

                    Dim n4 As Integer = 0
                    Do While ComPort.IsBusy(0) And n4 < MainStartup.TimeoutCount And Not (ControlMain.CommError)
                        n4 = n4 + 1
                        If n4 = MainStartup.TimeoutCount Then
                            MessageBox.Show("76-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If n4 < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    ' In this handler the chart is adjusted only on an Auto readback. For loop 4,
                    ' Auto and Manual readbacks each move the setpoint series to axis 1.
                    Select Case ComPort.Register(0, 0)
                        Case ControlMode.Auto 'Auto
                            CMode4Label.Text = "Auto"
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", AxisIDc.Right)
                            ' Rechecks the right axis after the series moves. The Manual handler
                            ' below moves the series without this call.
                            Check.RightAxis(SetupInfoTemp, ControlMain)
                        Case ControlMode.Manual 'Manual
                            CMode4Label.Text = "Manual"
                        Case ControlMode.Off
                            CMode4Label.Text = "Off"
                        Case Else
                            CMode4Label.Text = "Error"
                    End Select

                    ' Logs the old label text from TempControlMode alongside the label as set by
                    ' the readback.
                    If MainStartup.Menus.AuditEnableCkBx = True Then AddAudit.Controller(ControlMain, TempControlMode, CMode4Label.Text, "Change Control Mode " & SetupInfoTemp.ZoneName4, SetupInfoTemp, DataLogSettingsTemp)

                End If
                Login1.Dispose()
                '////////////////////////////////////////////////////////////////////////////
                'MQTT Publish
                '/////////////////////////////////////////////////////////////////////////////
                If MainStartup.mqClient Is Nothing OrElse Not MainStartup.mqClient.IsConnected OrElse Not modeWritten Then
                Else
                    ' The retained payload is always "Auto", whatever the readback showed.
                    Dim payload = "Auto"
                    ' Publishes under the loop 4 topic, for example "WELVIMEX/C2/CMode4".
                    Dim topic As String = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString() & "/CMode4"

                    Dim msg As MQTTnet.MqttApplicationMessage =
                        New MQTTnet.MqttApplicationMessageBuilder().WithTopic(topic).WithPayload(payload).WithAtLeastOnceQoS().WithRetainFlag(True).Build()

                    ' Awaited on the UI context, so the Catch below reports publish errors.
                    Await MQTTnet.Client.MqttClientExtensions.PublishAsync(MainStartup.mqClient, msg)
                End If
            Else
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Async Sub Manual4Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Manual4Btn.Click

        Try

            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me,
               Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit,
               ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit,
               DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If MainStartup.Menus.ReAuthenticationCkBx = True Then Login1.ShowDialog()
            ' Same precedence as the other handlers: (OK And LoginFlag) Or re-auth off.
            If Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then

                TempControlMode = CMode4Label.Text
                ' Shows the power setpoint entry in place of the closed-loop one before the write,
                ' the reverse of the Auto handler.
                PowerSP4.Visible = True
                ClosedLoopSP4.Visible = False
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode4Addr, MainStartup.UpdateRate0)
                ' The Select below maps the value 54 to "Manual".
                ComPort.Register(0, 0) = ControlMode.Manual 'Manual Mode
                ComPort.UpdateOnce(0)
                Dim n As Integer = 0
                ControlMain.CommError = False
                ' With TimeoutCount = 500, the loop gives up after 500 busy passes and marks
                ' CommError.
                Do While ComPort.IsBusy(0) And n < MainStartup.TimeoutCount And Not (ControlMain.CommError)
                    n = n + 1
                    If n = MainStartup.TimeoutCount Then
                        MessageBox.Show("77-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                If n < MainStartup.TimeoutCount Then ControlMain.CommError = False
                Dim modeWritten As Boolean = n < MainStartup.TimeoutCount AndAlso ComPort.GetResult(0) = 0
                ' A nonzero write result leaves the label and audit untouched, and "Man" is not
                ' published.
                If ComPort.GetResult(0) = 0 Then

                    'Confirm A/M status
                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode4ActiveAddr, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)

                    Dim n4 As Integer = 0
                    Do While ComPort.IsBusy(0) And n4 < MainStartup.TimeoutCount And Not (ControlMain.CommError)
                        n4 = n4 + 1
                        If n4 = MainStartup.TimeoutCount Then
                            MessageBox.Show("78-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If n4 < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    ' A readback of 10 here means the controller stayed in Auto. The label shows
                    ' that, but the power setpoint controls stay visible.
                    Select Case ComPort.Register(0, 0)
                        Case ControlMode.Auto 'Auto
                            CMode4Label.Text = "Auto"
                        Case ControlMode.Manual 'Manual
                            CMode4Label.Text = "Manual"
                            ' Only a Manual readback moves the loop 4 setpoint series to axis 1.
                            ' No right-axis check follows, unlike the Auto case.
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", AxisIDc.Right)
                        Case ControlMode.Off
                            CMode4Label.Text = "Off"
                        Case Else
                            CMode4Label.Text = "Error"
                    End Select


                    ' The audit text names zone 4 and records the displayed label before and after
                    ' the change.
                    If MainStartup.Menus.AuditEnableCkBx = True Then AddAudit.Controller(ControlMain, TempControlMode, CMode4Label.Text, "Change Control Mode " & SetupInfoTemp.ZoneName4, SetupInfoTemp, DataLogSettingsTemp)

                End If
                Login1.Dispose()

                '////////////////////////////////////////////////////////////////////////////
                'MQTT Publish
                '/////////////////////////////////////////////////////////////////////////////
                If MainStartup.mqClient Is Nothing OrElse Not MainStartup.mqClient.IsConnected OrElse Not modeWritten Then
                Else
                    ' The payload text is "Man", while the label and audit use "Manual".
                    ' Subscribers therefore see a different string than the screen does.
                    Dim payload = "Man"
                    Dim topic As String = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString() & "/CMode4"

                    Dim msg As MQTTnet.MqttApplicationMessage =
                        New MQTTnet.MqttApplicationMessageBuilder().WithTopic(topic).WithPayload(payload).WithAtLeastOnceQoS().WithRetainFlag(True).Build()

                    ' Completes the handler after the Login1 form has already been disposed.
                    Await MQTTnet.Client.MqttClientExtensions.PublishAsync(MainStartup.mqClient, msg)

                End If
            Else
                ' With re-auth on, a failed or cancelled login leaves the controller untouched.
                ' The power and closed-loop controls also keep their visibility.
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


End Class
