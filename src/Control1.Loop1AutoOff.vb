Imports MQTTnet
Imports MQTTnet.Client
Imports MQTTnet.Formatter
Imports Nancy
Imports Nancy.Extensions

Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Windows.Forms.ComboBox
Imports ChartDirector
Imports System.Drawing.Drawing2D

Partial Public Class Control1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes automatic mode for loop 1 and reads the active mode back, unless the setup's channel
    ''' number is 20, where it instead sends a manual-state code to register 9. It ends by
    ''' publishing "Auto" to the broker when a client is connected and, off channel 20, the label
    ''' shows Auto. Any exception, including one
    ''' from the awaited publish, is caught and shown in a message box.
    ''' </summary>
    Private Async Sub Auto1_Click(sender As Object, e As EventArgs) Handles Auto1Btn.Click
        Dim Temp As String

        Try
            ' The caption is saved here and put back after SelectForm.Used, so the form keeps its
            ' title across that call.
            Temp = Me.Text
            SelectForm.Used(Temp, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Me.Text = Temp
            If MainStartup.Menus.ReAuthenticationCkBx = True Then
                Login1.ShowDialog()
            End If
            ' And binds tighter than Or and neither operator short-circuits. This passes when
            ' re-authentication is off, or when the login dialog returned OK and LoginFlag is
            ' True.
            If Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then

                ' The label text from before the change is kept as the old value for the audit
                ' entry.
                TempControlMode = Cmode1Label.Text
                ' The power setpoint is hidden and the closed-loop setpoint shown before any reply
                ' arrives, so this swap holds even if the write fails.
                Me.PowerSP1.Visible = False
                Me.ClosedLoopSP1.Visible = True

                If SetupInfoTemp.F4ChannelNumber <> 20 Then
                    ' Queues a single-register write on slot 0 at Mode1Addr plus RuiOffset; for
                    ' example, Mode1Addr 100 with RuiOffset 2 targets register 102.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode1Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                    'Controlling mode can be changed by 1,2,3,4,5,6,10,54
                    'or with      ' Turns on = 10  Transfer to Auto mode, can also be written to control register to change. Also shows the controling mode.
                    '             ' Turns on = 54  Transfer to manual mode.
                    '             ' Turns on = 62  Off mode, turns everything off.
                    ComPort.Register(0, 0) = ControlMode.Auto                ' Auto Mode
                    ComPort.UpdateOnce(0)
                    Dim CommTimeOut As Integer = 0
                    ControlMain.CommError = False
                    ' The wait counts loop passes, not time. It stops when the port is idle, or
                    ' when the count reaches TimeoutCount, which shows the error once and sets
                    ' CommError.
                    While ComPort.IsBusy(0) And CommTimeOut < MainStartup.TimeoutCount And ControlMain.CommError = False
                        CommTimeOut += 1
                        If CommTimeOut = MainStartup.TimeoutCount Then
                            MessageBox.Show("57-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    ' Any finish short of the limit clears CommError.
                    If CommTimeOut < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If

                    ' A zero result from the write gates the readback. Otherwise the label, axis
                    ' and audit are left as they were.
                    If ComPort.GetResult(0) = 0 Then
                        ' Reads one holding register from Mode1ActiveAddr plus the same offset
                        ' into Register(0, 0), replacing the value just written.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode1ActiveAddr + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim CommTimeOut2 As Integer = 0
                        While ComPort.IsBusy(0) And CommTimeOut2 < MainStartup.TimeoutCount And ControlMain.CommError = False
                            CommTimeOut2 += 1
                            If CommTimeOut2 = MainStartup.TimeoutCount Then
                                MessageBox.Show("58-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If CommTimeOut2 < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If

                        ' Only a readback of 10 moves the "PID 1 Setpoint" series to the right
                        ' axis. A 54 or 62 only sets the label, and any other value shows "Error".
                        Select Case ComPort.Register(0, 0)
                            Case ControlMode.Auto
                                Cmode1Label.Text = "Auto"
                                ' The null-conditional call is skipped when there is no chart
                                ' manager, but Check.RightAxis still runs.
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", AxisIDc.Right) ' Change to right axis
                                Check.RightAxis(SetupInfoTemp, ControlMain)
                            Case ControlMode.Manual
                                Cmode1Label.Text = "Manual"
                            Case ControlMode.Off
                                Cmode1Label.Text = "Off"

                            Case Else
                                Cmode1Label.Text = "Error"

                        End Select

                        ' The audit records the old label and the label set from the readback, so
                        ' a change the controller ignored is logged as whatever mode was read.
                        If MainStartup.Menus.AuditEnableCkBx = True Then
                            Call AddAudit.Controller(ControlMain, TempControlMode, Cmode1Label.Text, "Change Control Mode " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                        End If

                    End If
                Else
                    ' For channel 20 the target is register 9 with no offset, and there is no busy
                    ' wait, readback, label change or audit entry.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 9, MainStartup.UpdateRate0)
                    'Manual Lower       = 6
                    'Manual Lower Hold  = 7
                    'Manual Raise       = 4
                    'Manual Raise hold  = 5
                    'Manual stop        = 2
                    'Manual stop Hold   = 3
                    Select Case ControlMain.ManualStatus
                        ' Each hold code maps to its base code: 1 to 0, 3 to 2, 5 to 4 and 7 to 6.
                        ' A ManualStatus outside 0 to 7 leaves Register(0, 0) as it was.
                        Case 0
                            ComPort.Register(0, 0) = 0

                        Case 1
                            ComPort.Register(0, 0) = 0

                        Case 2
                            ComPort.Register(0, 0) = 2

                        Case 3
                            ComPort.Register(0, 0) = 2

                        Case 4
                            ComPort.Register(0, 0) = 4

                        Case 5
                            ComPort.Register(0, 0) = 4

                        Case 6
                            ComPort.Register(0, 0) = 6

                        Case 7
                            ComPort.Register(0, 0) = 6

                    End Select

                End If

                ' Triggers slot 0 once more in both branches; for channel 20 this is what sends
                ' the manual-state code set above.
                ComPort.UpdateOnce(0)

                ' Login1 is disposed on both the accepted and the rejected path.
                Login1.Dispose()

                ' With no client the handler ends here, after the port and audit work is done.
                If MainStartup.mqClient Is Nothing Then Exit Sub

                If MainStartup.mqClient.IsConnected = True And (SetupInfoTemp.F4ChannelNumber = 20 Or Cmode1Label.Text = "Auto") Then
                    ' The payload is fixed at "Auto" and is sent only when the label shows that mode.
                    Dim messagePayload As String = "Auto"
                    ' For WelvimexNumber 3 the topic is "WELVIMEX/C3/CMode1".
                    Dim messageTopic As String = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString & "/CMode1"

                    ' The message uses at-least-once delivery with the retain flag, so the broker
                    ' keeps this as the last mode for new subscribers on the topic.
                    Dim message = New MqttApplicationMessageBuilder().
                            WithTopic(messageTopic).
                            WithPayload(messagePayload).
                            WithAtLeastOnceQoS().
                            WithRetainFlag().
                            Build()
                    Await MainStartup.mqClient.PublishAsync(message) ' publishes message to MQTT broker
                End If
            Else
                ' On a rejected login nothing is written to the controller.
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the Auto handler but writes 62 for off mode. It has no
    ''' channel-20 branch, leaves the setpoint controls' visibility unchanged, and publishes "Off"
    ''' when the label shows Off.
    ''' </summary>
    Private Async Sub Off1_Click(sender As Object, e As EventArgs) Handles Off1Btn.Click

        Dim Temp As String

        Try
            Temp = Me.Text
            SelectForm.Used(Temp, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Me.Text = Temp
            If MainStartup.Menus.ReAuthenticationCkBx = True Then
                Login1.ShowDialog()
            End If
            If Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then

                TempControlMode = Cmode1Label.Text

                ' Uses the same register address as the Auto write, Mode1Addr plus RuiOffset.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode1Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                'Controlling mode can be changed by 1,2,3,4,5,6,10,54
                'or with      ' Turns on = 10  Transfer to Auto mode, can also be written to control register to change. Also shows the controling mode.
                '             ' Turns on = 54  Transfer to manual mode.
                '             ' Turns on = 62  Off mode, turns everything off.

                ComPort.Register(0, 0) = ControlMode.Off         ' Off Mode
                ComPort.UpdateOnce(0)
                Dim CommTimeOut As Integer = 0
                ControlMain.CommError = False
                ' Uses the same pass-counted wait as the Auto handler, with error 59 on reaching
                ' TimeoutCount.
                While ComPort.IsBusy(0) And CommTimeOut < MainStartup.TimeoutCount And ControlMain.CommError = False
                    CommTimeOut += 1
                    If CommTimeOut = MainStartup.TimeoutCount Then
                        MessageBox.Show("59-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                End While
                If CommTimeOut < MainStartup.TimeoutCount Then
                    ControlMain.CommError = False
                End If

                ' A non-zero result skips the readback, label and audit.
                If ComPort.GetResult(0) = 0 Then
                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode1ActiveAddr + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    Dim CommTimeOut2 As Integer = 0
                    While ComPort.IsBusy(0) And CommTimeOut2 < MainStartup.TimeoutCount And ControlMain.CommError = False
                        CommTimeOut2 += 1
                        If CommTimeOut2 = MainStartup.TimeoutCount Then
                            MessageBox.Show("60-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If CommTimeOut2 < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If

                    ' Here only a readback of 62 moves the setpoint series to the right axis. The
                    ' label follows the read value, so a controller that kept another mode shows
                    ' that mode.
                    Select Case ComPort.Register(0, 0)
                        Case ControlMode.Auto
                            Cmode1Label.Text = "Auto"
                        Case ControlMode.Manual
                            Cmode1Label.Text = "Manual"
                        Case ControlMode.Off
                            Cmode1Label.Text = "Off"
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", AxisIDc.Right) ' Change to right axis
                            Check.RightAxis(SetupInfoTemp, ControlMain)
                        Case Else
                            Cmode1Label.Text = "Error"

                    End Select
                    ' The audit records the label captured before the write and the read-back
                    ' label.
                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        Call AddAudit.Controller(ControlMain, TempControlMode, Cmode1Label.Text, "Change Control Mode " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)

                    End If
                End If

                Login1.Dispose()

                ' Login1 was already disposed above, so leaving here skips only the publish.
                If MainStartup.mqClient Is Nothing Then Exit Sub

                If MainStartup.mqClient.IsConnected = True And Cmode1Label.Text = "Off" Then
                    ' The fixed "Off" payload goes to the same retained topic as the Auto handler,
                    ' only when the label shows off mode.
                    Dim messagePayload As String = "Off"
                    Dim messageTopic As String = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString & "/CMode1"

                    Dim message = New MqttApplicationMessageBuilder().
                            WithTopic(messageTopic).
                            WithPayload(messagePayload).
                            WithAtLeastOnceQoS().
                            WithRetainFlag().
                            Build()
                    Await MainStartup.mqClient.PublishAsync(message) ' publishes message to MQTT broker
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
