Imports System.Data.SQLite
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Web
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.Office.Interop
Imports MQTTnet
Imports MQTTnet.Client

Partial Public Class Control1
    Inherits Form

    Private Async Sub Manual1Btn_Click(sender As Object, e As EventArgs) Handles Manual1Btn.Click
        Try
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If MainStartup.Menus.ReAuthenticationCkBx = True Then Login1.ShowDialog()
            ' And binds tighter than Or, so this reads as (dialog OK and LoginFlag set) or
            ' re-authentication off. When re-authentication is off, no dialog is shown and the
            ' change goes ahead whatever Login1.DialogResult holds. Both operands of And and Or
            ' are always evaluated.
            If Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then
                ' The label is captured before any write so the audit entry can record the mode
                ' before and after the change.
                TempControlMode = Cmode1Label.Text
                PowerSP1.Visible = True
                ClosedLoopSP1.Visible = False
                If SetupInfoTemp.F4ChannelNumber <> 20 Then
                    ' Slot 0 is set up as a single-register write to Mode1Addr plus RuiOffset. For
                    ' example, Mode1Addr 100 with RuiOffset 2 targets register 102. The value is
                    ' loaded into Register(0, 0) on the next line, and UpdateOnce sends it.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode1Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                    ' The read-back below maps this same value, 54, to "Manual".
                    ComPort.Register(0, 0) = ControlMode.Manual
                    ComPort.UpdateOnce(0)
                    Dim Timeout As Integer = 0
                    ControlMain.CommError = False
                    ' Timeout counts polls, not time. The loop ends when the port is no longer
                    ' busy, when the count reaches TimeoutCount, or when CommError is set.
                    While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount And Not ControlMain.CommError
                        Timeout = Timeout + 1
                        ' With TimeoutCount 1000, the message appears on the 1000th busy poll and
                        ' the flag is set. Timeout then equals TimeoutCount, so the line after the
                        ' loop leaves the flag set.
                        If Timeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("61-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False
                    ' The result of the write is checked before anything else. Only a zero result
                    ' leads to the read-back, label update and audit entry. Otherwise the label
                    ' keeps its old text and no audit is written.
                    If ComPort.GetResult(0) = 0 Then
                        ' Slot 0 is reused for a one-register read of the same address, so the
                        ' label reflects what the controller actually holds rather than what was
                        ' sent.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode1Addr + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Timeout = 0
                        While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount And Not ControlMain.CommError
                            Timeout = Timeout + 1
                            If Timeout = MainStartup.TimeoutCount Then
                                MessageBox.Show("62-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        ' Only 10, 54 and 62 are recognised. Any other value shows "Error", and
                        ' that text is what the audit records.
                        Select Case ComPort.Register(0, 0)
                            Case ControlMode.Auto
                                Cmode1Label.Text = "Auto"
                            Case ControlMode.Manual
                                Cmode1Label.Text = "Manual"
                                ' ChartManager may not exist yet, so it is checked before the
                                ' setpoint series is moved to axis 1.
                                If ControlMain.ChartManager IsNot Nothing Then
                                    ControlMain.ChartManager.SetSeriesYAxis("PID 1 Setpoint", AxisIDc.Right)
                                End If
                            Case ControlMode.Off
                                Cmode1Label.Text = "Off"
                            Case Else
                                Cmode1Label.Text = "Error"
                        End Select
                        'Audit Trail Zone 1: Manual
                        If MainStartup.Menus.AuditEnableCkBx = True Then
                            ' The audit entry pairs the captured old mode with the label text read
                            ' back, tagged with the zone 1 name.
                            AddAudit.Controller(ControlMain, TempControlMode, Cmode1Label.Text, "Change Control Mode " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                        End If
                    End If
                Else
                    ' On channel 20 the write goes to fixed register 9, with no read-back, label
                    ' update or audit entry. The value depends on the current ManualStatus.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 9, MainStartup.UpdateRate0)
                    Select Case ControlMain.ManualStatus 'handle change to manual from manual types without an Increment Button
                        Case PidMode.ManLoopSp
                            ComPort.Register(0, 0) = 1 '"Manual (Local SP)"
                        Case PidMode.ManOp
                            ComPort.Register(0, 0) = 1 '"Manual (Local SP)"
                        Case PidMode.AutoOp
                            ComPort.Register(0, 0) = 3 '"Manual (Last SP)"
                        Case PidMode.AutoRevOp
                            ComPort.Register(0, 0) = 3 '"Manual (Last SP)"
                        Case PidMode.AutoSp2
                            ComPort.Register(0, 0) = 5 '"Manual (Last Op)"
                        Case PidMode.AutoSp2Rev
                            ComPort.Register(0, 0) = 5 '"Manual (Last Op)"
                        Case PidMode.AutoRevOpSp2
                            ComPort.Register(0, 0) = 7 '"Manual (Last Op)
                        Case PidMode.AutoOpSp2
                            ComPort.Register(0, 0) = 7 '"Manual (Last Op)
                        ' Any other ManualStatus leaves Register(0, 0) holding whatever it last
                        ' held, and that is what the UpdateOnce below sends.
                        Case Else
                            'do not change I/P mode!
                    End Select
                End If

                ' This runs on both paths. On channel 20 it sends the register 9 write. On the
                ' other path it triggers slot 0 again as last configured: the read-back after a
                ' successful write, or the write itself after a failed one.
                ComPort.UpdateOnce(0)
                Login1.Dispose()
                ' The publish is skipped when there is no client, it is disconnected or the last
                ' exchange failed. The payload "Man" is sent only when the label shows manual mode.
                If MainStartup.mqClient IsNot Nothing AndAlso MainStartup.mqClient.IsConnected AndAlso ComPort.GetResult(0) = 0 AndAlso (SetupInfoTemp.F4ChannelNumber = 20 Or Cmode1Label.Text = "Manual") Then
                    Dim jsonPayload As String = "Man"
                    ' With WelvimexNumber 3 the topic becomes "WELVIMEX/C3/CMode1".
                    Dim topicPath As String = $"WELVIMEX/C{SetupInfoTemp.WelvimexNumber.ToString()}/CMode1"
                    ' The retain flag makes the broker keep this as the last value on the topic
                    ' for later subscribers. Delivery is at-least-once.
                    Dim message As MQTTnet.MqttApplicationMessage = New MqttApplicationMessageBuilder().WithTopic(topicPath).WithPayload(jsonPayload).WithAtLeastOnceQoS().WithRetainFlag(True).Build()
                    Await MainStartup.mqClient.PublishAsync(message)
                End If
            Else
                ' This branch is reached when re-authentication is on and the dialog was not OK or
                ' LoginFlag is false. Nothing is written to the controller.
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If

        Catch ex As Exception
            ' Because the await sits inside the Try, exceptions from PublishAsync and from the
            ' port calls end up here as a message box.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the manual handler for zone 2. The differences are the write value 10, the read-back
    ''' address and the channel 20 value table.
    ''' </summary>
    Private Async Sub Auto2_Click(sender As Object, e As EventArgs) Handles Auto2Btn.Click
        Try
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If MainStartup.Menus.ReAuthenticationCkBx = True Then Login1.ShowDialog()
            If Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then
                TempControlMode = Cmode2Label.Text
                ' The mode being selected decides which setpoint editor is shown: closed loop for
                ' auto, power for manual.
                PowerSP2.Visible = False
                ClosedLoopSP2.Visible = True
                If SetupInfoTemp.F4ChannelNumber <> 20 Then
                    ' Writes to Mode2Addr plus RuiOffset, but the read-back further down uses
                    ' Mode2ActiveAddr plus RuiOffset. The label therefore shows the value at that
                    ' second address.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode2Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = ControlMode.Auto
                    ComPort.UpdateOnce(0)
                    Dim Timeout As Integer = 0
                    ControlMain.CommError = False
                    ' Same poll-count loop as in the manual handler.
                    While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount And Not ControlMain.CommError
                        Timeout = Timeout + 1
                        If Timeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("63-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode2ActiveAddr + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Timeout = 0
                        While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount And Not ControlMain.CommError
                            Timeout = Timeout + 1
                            If Timeout = MainStartup.TimeoutCount Then
                                MessageBox.Show("64-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        ' The chart series move and the right-axis check run only when the
                        ' read-back value is 10.
                        Select Case ComPort.Register(0, 0)
                            Case ControlMode.Auto
                                Cmode2Label.Text = "Auto"
                                If ControlMain.ChartManager IsNot Nothing Then
                                    ControlMain.ChartManager.SetSeriesYAxis("PID 2 Setpoint", AxisIDc.Right)
                                End If
                                ' Check.RightAxis receives the setup and main objects after the
                                ' series has been moved.
                                Check.RightAxis(SetupInfoTemp, ControlMain)
                            Case ControlMode.Manual
                                Cmode2Label.Text = "Manual"
                            Case ControlMode.Off
                                Cmode2Label.Text = "Off"
                            Case Else
                                Cmode2Label.Text = "Error"
                        End Select
                        'Audit Trail Zone 2: Auto
                        If MainStartup.Menus.AuditEnableCkBx = True Then
                            ' Records the zone 2 change from the captured old label text to the
                            ' text read back.
                            AddAudit.Controller(ControlMain, TempControlMode, Cmode2Label.Text, "Change Control Mode " & SetupInfoTemp.ZoneName2, SetupInfoTemp, DataLogSettingsTemp)
                        End If
                    End If
                Else
                    ' As on the manual path, channel 20 writes register 9 with a value chosen from
                    ' ManualStatus. There is no read-back or audit entry.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 9, MainStartup.UpdateRate0)                                          'Register 9 Status
                    Select Case ControlMain.ManualStatus
                        Case PidMode.ManLoopSp
                            ComPort.Register(0, 0) = 0                                                 'Manual Loop SP
                        Case PidMode.ManOp
                            ComPort.Register(0, 0) = 1                                                 'Change back to Auto from PM
                        Case PidMode.AutoOp
                            ComPort.Register(0, 0) = 0                                                 'Auto mode Maintains
                        Case PidMode.AutoRevOp
                            ComPort.Register(0, 0) = 1                                                 'Change back to Auto from PM
                        Case PidMode.AutoSp2
                            ComPort.Register(0, 0) = 4                                                 'Go from PROGRAM MANUAL to PROGRAM AUTO if programmer enabled
                        Case PidMode.AutoSp2Rev
                            ComPort.Register(0, 0) = 5                                                 'Change back to Auto from PM
                        Case PidMode.AutoRevOpSp2
                            ComPort.Register(0, 0) = 4                                                    'Auto mode Maintains
                        Case PidMode.AutoOpSp2
                            ComPort.Register(0, 0) = 5                                                 'Change back to Auto from PM
                        ' An empty Case Else leaves Register(0, 0) unchanged, so the UpdateOnce
                        ' below sends whatever it held before.
                        Case Else
                    End Select
                End If

                ComPort.UpdateOnce(0)
                Login1.Dispose()
                If MainStartup.mqClient IsNot Nothing AndAlso MainStartup.mqClient.IsConnected AndAlso ComPort.GetResult(0) = 0 AndAlso (SetupInfoTemp.F4ChannelNumber = 20 Or Cmode2Label.Text = "Auto") Then
                    ' The payload "Auto" is published only when the label shows auto mode.
                    Dim jsonPayload As String = "Auto"
                    Dim topicPath As String = $"WELVIMEX/C{SetupInfoTemp.WelvimexNumber.ToString()}/CMode2"
                    Dim message As MQTTnet.MqttApplicationMessage = New MqttApplicationMessageBuilder().WithTopic(topicPath).WithPayload(jsonPayload).WithAtLeastOnceQoS().WithRetainFlag(True).Build()
                    Await MainStartup.mqClient.PublishAsync(message)
                End If
            Else
                ' The controller is not touched when the login check fails. Login1 is disposed on
                ' this path as well.
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            ' Shows any exception from the port calls, the audit call or the publish. The mode
            ' label keeps whatever it was last set to.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
