#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42353 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement or a function return value?
#Disable Warning BC42105 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement or a function return value?
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement?
Imports MBAXPLib
Imports System.Windows.Forms
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Profile.Utility.Control1
Imports Profile.Utility.MySQL
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Net.Mail
Imports Nancy
Imports Nancy.Json
Imports System.Text.Json
Imports Nancy.TinyIoc
Imports Nancy.Bootstrapper
Imports Nancy.Conventions
Imports Nancy.ErrorHandling
Imports Nancy.Responses
Imports Nancy.Testing
Imports Nancy.Hosting.Self
Imports MQTTnet
Imports System.Runtime.CompilerServices
Imports System.Security.Permissions
Imports System.Net.HttpListenerRequest
Imports System.Net.HttpListener
Imports System.Net.HttpListenerResponse
Imports System.Math
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

Partial Public Class Control1
    Inherits System.Windows.Forms.Form

#Region "Softkey Events"

#Region "Zone 3"
    Private Sub SPBtn3_Click(sender As Object, e As EventArgs) Handles SPBtn3.Click
        Try
            ' Runs before the login check, so it is called on every press of the softkey, whether
            ' or not the change is later allowed.
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' When re-authentication is enabled the login dialog is shown modally and its result
            ' is checked below; when it is disabled the Or clause lets the edit go ahead without a
            ' login.
            If (MainStartup.Menus.ReAuthenticationCkBx = True) Then
                Login1.ShowDialog()
            End If

            ' vbOK equals DialogResult.OK, and the login must also have set MainStartup.LoginFlag
            ' for this branch to run.
            If (Login1.DialogResult = vbOK And MainStartup.LoginFlag = True) Or MainStartup.Menus.ReAuthenticationCkBx = False Then
                ' Snapshot taken before the keyboard opens, so the audit can record each label as
                ' it was before the write.
                TempSP = Me.ClosedLoopSP3.Text
                TempPowerSP = Me.PowerSP3.Text

                ' Cleared first so that a blank Display1 after the dialog means the operator
                ' entered nothing.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()

                Dim Setpoint3 As Single
                ' Text that does not parse, a blank entry included, skips the write.
                If Not Single.TryParse(Keyboard1.Display1.Text, Setpoint3) Then
                    Keyboard1.Dispose()
                Else
                    'Write Setpoint to controller
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        ' Auto mode, or the button reading OFF, sends the value to the setpoint
                        ' address; any other state treats it as manual output power at
                        ' ManualPwrAddr3.
                        If CMode3Label.Text = "Auto" Or Auto3Btn.Text = "OFF" Then
                            ' Queues a write of two 16-bit registers in slot 0, which together
                            ' carry one 32-bit float; the data is filled in next and UpdateOnce
                            ' sends it.
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint3Addr,
                                        CShort(2), MainStartup.UpdateRate0)

                            'Set the 32-bit float variables
                            ComPort.Float(0, 0) = Setpoint3

                            ' Sends the queued write for slot 0; the loop below waits for the
                            ' control to finish.
                            ComPort.UpdateOnce(0)
                            Dim Counter As Integer = 0
                            ' Busy-wait counted in loop passes, not time. Reaching TimeoutCount
                            ' shows the error and sets CommError, which ends the loop. If
                            ' CommError was already True on entry, the loop is skipped, Counter
                            ' stays 0 and the flag is cleared below.
                            While ComPort.IsBusy(0) And Counter < MainStartup.TimeoutCount And ControlMain.CommError = False
                                Counter = Counter + 1
                                If Counter = MainStartup.TimeoutCount Then
                                    MessageBox.Show("105-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            End While
                            If Counter < MainStartup.TimeoutCount Then
                                ControlMain.CommError = False
                            End If

                            ' Only a zero result triggers the read-back; otherwise the label keeps
                            ' its old text.
                            If ComPort.GetResult(0) = 0 Then
                                ' Reads the same two registers, so the label shows what the
                                ' controller holds rather than what was typed.
                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint3Addr, CShort(2),
                                                             MainStartup.UpdateRate0) 'READ FROM CONTROLLER
                                ComPort.UpdateOnce(0) 'READ FROM CONTROLLER

                                Dim ReadCounter As Integer = 0
                                While ComPort.IsBusy(0) And Counter < MainStartup.TimeoutCount And ControlMain.CommError = False
                                    ReadCounter = ReadCounter + 1
                                    If ReadCounter = MainStartup.TimeoutCount Then
                                        MessageBox.Show("106-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                End While
                                If ReadCounter < MainStartup.TimeoutCount Then
                                    ControlMain.CommError = False
                                End If

                                ' For example, a read-back of 72.46 becomes 72.5 followed by the
                                ' zone 3 unit text.
                                ClosedLoopSP3.Text = String.Concat(String.Format("{0:0.0}", ComPort.Float(0, 0)), SetupInfoTemp.Unit3)
                                ControlMain.ControlSP3 = ClosedLoopSP3.Text
                            Else
                            End If
                        Else
                            ' Manual path: the same write, wait and read-back sequence as above,
                            ' aimed at the manual power register pair.
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.ManualPwrAddr3,
                                        CShort(2), MainStartup.UpdateRate0)

                            'Set the 32-bit float variables
                            ComPort.Float(0, 0) = Setpoint3
                            ComPort.UpdateOnce(0)
                            Dim Counter As Integer = 0
                            While ComPort.IsBusy(0) And Counter < MainStartup.TimeoutCount And ControlMain.CommError = False
                                Counter = Counter + 1
                                If Counter = MainStartup.TimeoutCount Then
                                    MessageBox.Show("107-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            End While
                            If Counter < MainStartup.TimeoutCount Then
                                ControlMain.CommError = False
                            End If

                            If ComPort.GetResult(0) = 0 Then
                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.ManualPwrAddr3, CShort(2),
                                                             MainStartup.UpdateRate0) 'READ FROM CONTROLLER
                                ComPort.UpdateOnce(0) 'READ FROM CONTROLLER

                                Dim ReadCounter As Integer = 0
                                While ComPort.IsBusy(0) And ReadCounter < MainStartup.TimeoutCount And ControlMain.CommError = False
                                    ReadCounter = ReadCounter + 1
                                    If ReadCounter = MainStartup.TimeoutCount Then
                                        MessageBox.Show("108-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                End While
                                If ReadCounter < MainStartup.TimeoutCount Then
                                    ControlMain.CommError = False
                                End If

                                ' A read-back of 45 shows as 45.0 %; on this path ControlSP3
                                ' receives the power text instead of the setpoint text.
                                PowerSP3.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & " %"
                                ControlMain.ControlSP3 = PowerSP3.Text
                            Else
                            End If
                        End If

                        Keyboard1.Dispose()
                    Else
                        ' Non-F4 path writes a scaled integer: with InputScale 1, 25.5 becomes
                        ' 255. CShort rounds to the nearest whole number and throws
                        ' OverflowException outside -32768 to 32767, which lands in the Catch.
                        Setpoint3 = Setpoint3 * (SetupInfoTemp.InputScale * 10)
                        ' Mode picks register 46 for the setpoint or 47 otherwise, each a single
                        ' 16-bit register.
                        If CMode3Label.Text = "Auto" Or Auto3Btn.Text = "Off" Then
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 46, CShort(1),
                                 MainStartup.UpdateRate0)
                            ComPort.Register(0, 0) = CShort(Setpoint3)
                        Else
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 47, CShort(1),
                                     MainStartup.UpdateRate0)
                            ComPort.Register(0, 0) = CShort(Setpoint3)
                        End If
                        ' There is no read-back on this path, so the labels are set from the value
                        ' written.
                        ComPort.UpdateOnce(0)

                        Dim Counter As Integer = 0

                        While ComPort.IsBusy(0) And Counter < MainStartup.TimeoutCount And ControlMain.CommError = False
                            Counter = Counter + 1
                            If Counter = MainStartup.TimeoutCount Then
                                MessageBox.Show("89-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If Counter < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(0) = 0 Then
                            If CMode3Label.Text = "Auto" Or Auto3Btn.Text = "Off" Then
                                ClosedLoopSP3.Text = String.Concat(String.Format("{0:0.0}", Setpoint3 / (SetupInfoTemp.InputScale * 10)), SetupInfoTemp.Unit3)
                            Else
                                PowerSP3.Text = String.Format("{0:0.0}", Setpoint3 / (SetupInfoTemp.InputScale * 10)) & " %"
                            End If
                        End If
                    End If
                    ' Manual mode audits the power label and any other mode the closed-loop label,
                    ' each against the text saved before the edit.
                    If CMode3Label.Text = "Manual" Then
                        AddAudit.Controller(ControlMain, TempPowerSP, Me.PowerSP3.Text, "Change Setpoint " & SetupInfoTemp.ZoneName3, SetupInfoTemp, DataLogSettingsTemp)
                    Else
                        AddAudit.Controller(ControlMain, TempSP, Me.ClosedLoopSP3.Text, "Change Setpoint " & SetupInfoTemp.ZoneName3, SetupInfoTemp, DataLogSettingsTemp)
                    End If

                    Keyboard1.Dispose()
                End If

                Login1.Dispose()

            Else
                ' Reached only when re-authentication is enabled and the login did not succeed;
                ' nothing is written to the controller.
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Keyboard1.Dispose()
            Login1.Dispose()
        End Try
    End Sub

#End Region

#End Region

End Class
