Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Net.Sockets
Imports MQTTnet
Imports MQTTnet.Client

Partial Public Class Control1
    Inherits Form

    ''' <summary>
    ''' Handles the two buttons that put the second control loop into manual or off. Each handler
    ''' can ask for login again, keeps the mode label as it was, and writes the new mode through
    ''' ComPort channel 0. It then polls until the transfer ends or TimeoutCount passes, and reads
    ''' the active-mode register back into Cmode2Label. The old and new label go to the audit trail
    ''' when auditing is on, and a retained MQTT message with the requested mode is sent when a
    ''' broker client is connected, the last exchange succeeded and the label shows that mode. Both
    ''' handlers share ControlMain.CommError: a timeout sets it, and each handler clears it before
    ''' its first wait.
    ''' </summary>
    Private Async Sub Manual2_Click(sender As Object, e As EventArgs) Handles Manual2Btn.Click
        Dim newMode As String
        Dim i As Integer
        Dim j As Integer
        Try
            ' change mode to manual
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If MainStartup.Menus.ReAuthenticationCkBx = True Then
                Login1.ShowDialog()
            End If
            ' VB's And and Or evaluate both sides, so Login1.DialogResult is read even when
            ' reauthentication is off. With it off, the right side alone lets the change through;
            ' with it on, both an OK result and LoginFlag are needed.
            If (Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True) Or (MainStartup.Menus.ReAuthenticationCkBx = False) Then
                ' Kept so the audit entry can record the mode from before the change.
                TempControlMode = Cmode2Label.Text

                ' The power setpoint control replaces the closed-loop one as soon as login passes,
                ' before the controller confirms the new mode.
                PowerSP2.Visible = True
                ClosedLoopSP2.Visible = False
                If SetupInfoTemp.F4ChannelNumber <> 20 Then   ' do not execute this code if this is a profile controller
                    ' Loads channel 0 with a single-register write to the loop 2 mode address,
                    ' shifted by RuiOffset; the value goes in next and UpdateOnce sends it.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode2Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = ControlMode.Manual
                    ComPort.UpdateOnce(0)
                    i = 0
                    ControlMain.CommError = False
                    ' Polls with no delay. i counts busy passes, and reaching TimeoutCount shows
                    ' the error once and sets CommError, which ends the loop. Example: with
                    ' TimeoutCount 500 and the port busy for 12 passes, i ends at 12, so CommError
                    ' is cleared next.
                    Do While ComPort.IsBusy(0) And i < MainStartup.TimeoutCount And ControlMain.CommError = False
                        i = i + 1
                        If i = MainStartup.TimeoutCount Then
                            MessageBox.Show("65-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If i < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If

                    ' Only a zero result from the write leads to the readback and audit; otherwise
                    ' the label stays as it was.
                    If ComPort.GetResult(0) = 0 Then  ' read active register to yesterday value to toggle back and forth
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode2ActiveAddr + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        j = 0
                        Do While ComPort.IsBusy(0) And j < MainStartup.TimeoutCount And ControlMain.CommError = False
                            j = j + 1
                            If j = MainStartup.TimeoutCount Then
                                MessageBox.Show("66-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If j < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        Select Case ComPort.Register(0, 0)   'Read back what we wrote, will be opposite with toggle register
                            Case ControlMode.Auto
                                Cmode2Label.Text = "Auto"
                            Case ControlMode.Manual
                                Cmode2Label.Text = "Manual"

                                ' Only a readback of 54 moves the setpoint series to axis 1; other
                                ' results leave the chart as it is.
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", AxisIDc.Right)
                            Case ControlMode.Off
                                Cmode2Label.Text = "Off"
                            Case Else
                                Cmode2Label.Text = "Error"
                        End Select

                        ' The new mode in the audit entry is the read-back label text, so an
                        ' unmatched readback value is logged as Error.
                        If MainStartup.Menus.AuditEnableCkBx = True Then
                            AddAudit.Controller(ControlMain, TempControlMode, Cmode2Label.Text, "Change Control Mode " & SetupInfoTemp.ZoneName2, SetupInfoTemp, DataLogSettingsTemp)
                        End If
                    End If
                Else
                    ' For the profile controller the mode goes to fixed register 9, and the value
                    ' comes from ManualStatus: 0 and 2 give 2, 1 and 3 give 3, 4 and 6 give 6, 5
                    ' and 7 give 7. Any other ManualStatus leaves Register(0,0) holding its last
                    ' value.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 9, MainStartup.UpdateRate0)   ' cmode man
                    Select Case ControlMain.ManualStatus
                        Case 0
                            ComPort.Register(0, 0) = 2
                        Case 1
                            ComPort.Register(0, 0) = 3
                        Case 2
                            ComPort.Register(0, 0) = 2
                        Case 3
                            ComPort.Register(0, 0) = 3
                        Case 4
                            ComPort.Register(0, 0) = 6
                        Case 5
                            ComPort.Register(0, 0) = 7
                        Case 6
                            ComPort.Register(0, 0) = 6
                        Case 7
                            ComPort.Register(0, 0) = 7
                        Case Else
                    End Select
                End If
                ' This is the only send on the profile path, which has no busy wait, readback or
                ' audit.
                ComPort.UpdateOnce(0)
                ' Disposed on both outcomes of the login check, including when no prompt was
                ' shown.
                Login1.Dispose()

                ' The payload is the requested mode, sent only when the label shows it. The
                ' retain flag makes the broker hand the last mode to later subscribers, and QoS 1
                ' means at-least-once delivery.
                If Not (MainStartup.mqClient Is Nothing) Then
                    If MainStartup.mqClient.IsConnected AndAlso ComPort.GetResult(0) = 0 AndAlso (SetupInfoTemp.F4ChannelNumber = 20 Or Cmode2Label.Text = "Manual") Then
                        newMode = "Man"
                        ' Example: WelvimexNumber 3 gives the topic WELVIMEX/C3/CMode2.
                        Dim topic As String = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString & "/CMode2"
                        Dim msg As MqttApplicationMessage =
                            New MqttApplicationMessageBuilder() _
                            .WithTopic(topic) _
                            .WithPayload(newMode) _
                            .WithAtLeastOnceQoS() _
                            .WithRetainFlag(True) _
                            .Build()
                        Await MainStartup.mqClient.PublishAsync(msg)
                    End If
                End If
            Else
                ' Nothing has been written to the controller on this path.
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            ' Any failure, including a failed publish, ends here as a message box; steps already
            ' done, such as the register write, are not undone.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the manual handler but writes 62 to the mode register. It has
    ''' no profile-controller branch, so it runs whatever F4ChannelNumber is, and it never switches
    ''' the setpoint controls.
    ''' </summary>
    Private Async Sub Off2_Click(sender As Object, e As EventArgs) Handles Off2Btn.Click
        Dim newMode As String
        Dim i As Integer
        Dim j As Integer
        Try
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If MainStartup.Menus.ReAuthenticationCkBx = True Then
                Login1.ShowDialog()
            End If
            If (Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True) Or (MainStartup.Menus.ReAuthenticationCkBx = False) Then
                TempControlMode = Cmode2Label.Text
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode2Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = ControlMode.Off 'next line toggles the activate register to read back
                ComPort.UpdateOnce(0)
                i = 0
                ControlMain.CommError = False
                ' Same polling rule as above; whether the readback runs is decided by GetResult
                ' alone.
                Do While ComPort.IsBusy(0) And i < MainStartup.TimeoutCount And ControlMain.CommError = False
                    i = i + 1
                    If i = MainStartup.TimeoutCount Then
                        MessageBox.Show("67-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                If i < MainStartup.TimeoutCount Then
                    ControlMain.CommError = False
                End If
                If ComPort.GetResult(0) = 0 Then
                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode2ActiveAddr + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    j = 0
                    Do While ComPort.IsBusy(0) And j < MainStartup.TimeoutCount And ControlMain.CommError = False
                        j = j + 1
                        If j = MainStartup.TimeoutCount Then
                            MessageBox.Show("68-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If j < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If
                    Select Case ComPort.Register(0, 0)   'Read back what we wrote, will be opposite with toggle register
                        Case ControlMode.Auto
                            Cmode2Label.Text = "Auto"
                        Case ControlMode.Manual
                            Cmode2Label.Text = "Manual"
                        Case ControlMode.Off
                            Cmode2Label.Text = "Off"
                            ' Only an Off readback moves the setpoint series to axis 1 and calls
                            ' Check.RightAxis.
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", AxisIDc.Right)
                            Check.RightAxis(SetupInfoTemp, ControlMain)
                        Case Else
                            Cmode2Label.Text = "Error"
                    End Select

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        AddAudit.Controller(ControlMain, TempControlMode, Cmode2Label.Text, "Change Control Mode " & SetupInfoTemp.ZoneName2, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                End If
                ' Disposed whatever the write or readback result was.
                Login1.Dispose()
                If Not (MainStartup.mqClient Is Nothing) Then
                    If MainStartup.mqClient.IsConnected AndAlso ComPort.GetResult(0) = 0 AndAlso Cmode2Label.Text = "Off" Then
                        ' Published only when the broker client is connected, the exchange succeeded
                        ' and the readback showed off mode.
                        newMode = "Off"
                        Dim topic As String = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString & "/CMode2"
                        Dim msg As MqttApplicationMessage =
                            New MqttApplicationMessageBuilder() _
                            .WithTopic(topic) _
                            .WithPayload(newMode) _
                            .WithAtLeastOnceQoS() _
                            .WithRetainFlag(True) _
                            .Build()
                        Await MainStartup.mqClient.PublishAsync(msg)
                    End If
                End If
            Else
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            ' Shows the exception text only; the label and audit keep whatever state they reached
            ' before the failure.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
