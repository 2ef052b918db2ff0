Imports ChartDirector
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports MQTTnet
Imports MQTTnet.Client
Imports MQTTnet.Protocol
Imports System.Text.Json
Imports Microsoft.Win32
Partial Public Class Control1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gates the change on an optional re-login, then runs a write-then-verify exchange on ComPort
    ''' slot 0, busy-polling each step and sharing failure state through ControlMain.CommError. The
    ''' write sends whatever Register(0, 0) holds, and the read-back overwrites that same slot, so
    ''' the read must follow a finished write. The read-back value, not the requested one, sets
    ''' CMode4Label and becomes the audit's new value.
    ''' </summary>
    Private Async Sub OffBtn4_Click(sender As Object, e As EventArgs) Handles OffBtn4.Click
        Try
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If MainStartup.Menus.ReAuthenticationCkBx = True Then
                Login1.ShowDialog()
            End If

            ' And binds tighter than Or, so this reads (login OK And LoginFlag) Or
            ' re-authentication off, and with re-authentication off no login result is needed.
            If Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then

                ' Previous label text, kept as the audit's old value.
                TempControlMode = Me.CMode4Label.Text
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode4Addr, MainStartup.UpdateRate0)
                ' 62 is the value the read-back below maps to Off.
                ComPort.Register(0, 0) = ControlMode.Off
                ComPort.UpdateOnce(0)
                Dim writeWaitCount As Integer = 0
                ControlMain.CommError = False
                ' Counts polling passes, not elapsed time; reaching TimeoutCount shows error 79
                ' once and sets CommError, which ends the loop.
                While ComPort.IsBusy(0) And writeWaitCount < MainStartup.TimeoutCount And Not ControlMain.CommError
                    writeWaitCount = writeWaitCount + 1
                    If writeWaitCount = MainStartup.TimeoutCount Then
                        MessageBox.Show("79-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                End While
                ' A wait that ended early clears any CommError left by an earlier timeout.
                If writeWaitCount < MainStartup.TimeoutCount Then ControlMain.CommError = False
                ' Read back only when the write reported result 0.
                If ComPort.GetResult(0) = 0 Then
                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Mode4ActiveAddr, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    Dim readWaitCount As Integer = 0
                    While ComPort.IsBusy(0) And readWaitCount < MainStartup.TimeoutCount And Not ControlMain.CommError
                        readWaitCount = readWaitCount + 1
                        If readWaitCount = MainStartup.TimeoutCount Then
                            MessageBox.Show("80-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If readWaitCount < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    Select Case ComPort.Register(0, 0)
                        Case ControlMode.Auto
                            Me.CMode4Label.Text = "Auto"
                        Case ControlMode.Manual
                            Me.CMode4Label.Text = "Manual"
                        Case ControlMode.Off
                            Me.CMode4Label.Text = "Off"
                            ' The null-conditional call skips the axis move when no chart manager
                            ' exists.
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", AxisIDc.Right)
                            Check.RightAxis(SetupInfoTemp, ControlMain)

                        Case Else
                            Me.CMode4Label.Text = "Error"
                    End Select
                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        Call AddAudit.Controller(ControlMain, TempControlMode, CMode4Label.Text, "Change Control Mode " & SetupInfoTemp.ZoneName4, SetupInfoTemp, DataLogSettingsTemp)

                    End If
                End If

                Login1.Dispose()
                ' Publishes the literal Off when the client is connected, the exchange succeeded and
                ' the read-back shows Off; the retain flag makes the broker hand this
                ' value to later subscribers, e.g. WelvimexNumber 2 gives topic WELVIMEX/C2/CMode4.
                If MainStartup.mqClient IsNot Nothing AndAlso MainStartup.mqClient.IsConnected AndAlso ComPort.GetResult(0) = 0 AndAlso Me.CMode4Label.Text = "Off" Then
                    Dim payload As String = "Off"
                    Dim topic As String = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString & "/CMode4"
                    Dim message = New MqttApplicationMessageBuilder().WithTopic(topic).WithPayload(payload).WithAtLeastOnceQoS().WithRetainFlag(True).Build()

                    Await MainStartup.mqClient.PublishAsync(message)
                End If
            Else
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If

        Catch ex As Exception
            ' Because this is an Async Sub, a failure of the awaited publish also lands here.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
