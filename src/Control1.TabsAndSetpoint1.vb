Imports MBAXPLib
Imports Nancy

Partial Public Class Control1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the tab strip from LoopConfiguration.ConfigureControlLoops. All pages are removed,
    ''' then enabled loops are added back in order 1 to 4, so with only loops 2 and 4 enabled,
    ''' TabLoop2 becomes index 0 and TabLoop4 index 1. Any exception is swallowed, which can leave
    ''' the strip part-built.
    ''' </summary>
    Private Sub SyncTabVisibility()
        Try
            Dim cfg = LoopConfiguration.ConfigureControlLoops(SetupInfoTemp)

            ' Reset control tabs
            ControlTabControl.TabPages.Clear()

            ' Handle Loop 1
            If cfg.Loop1Enabled Then
                ControlTabControl.TabPages.Add(TabLoop1)
                ' An empty or missing primary input name leaves the page and panel titles as they
                ' were, so titles can carry over from an earlier configuration or the designer.
                If Not String.IsNullOrEmpty(cfg.Loop1PrimaryInput) Then
                    TabLoop1.Text = cfg.Loop1PrimaryInput
                    ControlGrpBx1.TitleText = cfg.Loop1PrimaryInput
                End If

                ' Cascade-specific UI elements
                If cfg.Loop1IsCascade Then
                    ' This method only ever makes these controls visible, never hidden, so for a
                    ' non-cascade loop their state comes from elsewhere.
                    SingleSPCkBx1.Visible = True
                    MonitorLbl1.Visible = True
                    Monitor1.Visible = True
                End If
            End If

            ' Handle Loop 2
            If cfg.Loop2Enabled Then
                ControlTabControl.TabPages.Add(TabLoop2)
                If Not String.IsNullOrEmpty(cfg.Loop2PrimaryInput) Then
                    TabLoop2.Text = cfg.Loop2PrimaryInput
                    ControlGrpBx2.TitleText = cfg.Loop2PrimaryInput
                End If

                ' Cascade-specific UI elements
                If cfg.Loop2IsCascade Then
                    SingleSPCkBx2.Visible = True
                    MonitorLbl2.Visible = True
                    Monitor2.Visible = True
                End If
            End If

            ' Handle Loop 3
            If cfg.Loop3Enabled Then
                ' Loops 3 and 4 have no cascade controls; only their titles follow the
                ' configuration.
                ControlTabControl.TabPages.Add(TabLoop3)
                If Not String.IsNullOrEmpty(cfg.Loop3PrimaryInput) Then
                    TabLoop3.Text = cfg.Loop3PrimaryInput
                    ControlGrpBx3.TitleText = cfg.Loop3PrimaryInput
                End If
            End If

            ' Handle Loop 4
            If cfg.Loop4Enabled Then
                ControlTabControl.TabPages.Add(TabLoop4)
                If Not String.IsNullOrEmpty(cfg.Loop4PrimaryInput) Then
                    TabLoop4.Text = cfg.Loop4PrimaryInput
                    ControlGrpBx4.TitleText = cfg.Loop4PrimaryInput
                End If
            End If

            ' Ensure first tab is selected
            If ControlTabControl.TabPages.Count > 0 Then
                ' Selecting index 0 shows the first enabled loop; with no loops enabled the strip
                ' stays empty and nothing is selected.
                ControlTabControl.SelectedIndex = 0
            End If
        Catch
            ' No-Op
        End Try
    End Sub


    ''' <summary>
    ''' Hides rather than closes, so the form instance and its fields stay alive for the next time
    ''' it is shown.
    ''' </summary>
    Private Sub ReturnBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReturnBtn.Click

        Me.Hide()

    End Sub

    ''' <summary>
    ''' Lets the operator change loop 1's setpoint or manual power. The steps are an optional
    ''' re-login, keypad entry, a Modbus write chosen by F4ChannelNumber, a read-back into
    ''' ClosedLoopSP1 on most paths, then an audit entry. Any exception from these steps is caught
    ''' and its message shown to the operator.
    ''' </summary>
    Private Sub SPButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SPBtn1.Click
        Try
            ' Runs before the login check, so it is called on every click whether or not the edit
            ' goes ahead.
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' With re-authentication on, the operator must sign in again through the modal Login1
            ' dialog before each change.
            If MainStartup.Menus.ReAuthenticationCkBx = True Then
                Login1.ShowDialog()
            End If

            ' VB gives And priority over Or, so this reads as (dialog result OK and LoginFlag set)
            ' or re-authentication off. With re-authentication off, neither Login1's result nor
            ' LoginFlag is consulted.
            If Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then

                ' Captured before the keypad opens, since the read-back below overwrites
                ' ClosedLoopSP1 and the audit needs the before value.
                TempSP = ClosedLoopSP1.Text
                TempPowerSP = PowerSP1.Text

                ' Cleared first so leftover text from an earlier entry cannot be sent; an empty
                ' display after the dialog means nothing is written.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                Dim SingleValue As Single

                ' Text that does not parse, an empty display included, skips the write entirely.
                If Not Single.TryParse(Keyboard1.Display1.Text, SingleValue) Then 'String to single value
                    Keyboard1.Dispose()
                Else
                    ' Routing by F4ChannelNumber. 0 uses the float setpoint or manual-power
                    ' registers, and 1 to 3 use register 300. Only 10 matches the later range
                    ' test. Every other value, such as 5 or 12, falls to the scaled-integer path
                    ' at the end.
                    If SetupInfoTemp.F4ChannelNumber = 0 Then

                        ' Either test sends the value to the setpoint register; otherwise it goes
                        ' to the manual-power register. The texts are compared as written: "Off"
                        ' here and in the later branches.
                        If Cmode1Label.Text = "Auto" Or Auto1Btn.Text = "Off" Then 'control loop running is in auto, then change setpoint
                            ' Configures slot 0 to write two registers, carrying the 32-bit float
                            ' set through Float(0, 0), starting at SetPoint1Addr plus RuiOffset.
                            ' For example, 100 plus 20 targets register 120.
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint1Addr + SetupInfoTemp.RuiOffset, 2, My.Forms.MainStartup.UpdateRate0)

                            ' The value must be loaded after the slot is configured and before
                            ' UpdateOnce sends the single transaction.
                            ComPort.Float(0, 0) = SingleValue
                            ComPort.UpdateOnce(0)

                            Dim timeout As Integer
                            timeout = 0

                            ' Busy-wait counted in loop passes, not time. It ends when the
                            ' transfer completes, when the counter reaches TimeoutCount, or when
                            ' CommError is already set. With CommError already true the loop never
                            ' runs and timeout stays 0.
                            Do While ComPort.IsBusy(0) = True And timeout < MainStartup.TimeoutCount And ControlMain.CommError = False
                                timeout = timeout + 1

                                ' Reaching the limit shows the numbered message once and sets
                                ' CommError, which makes the following read-back wait skip its
                                ' polling.
                                If timeout = MainStartup.TimeoutCount Then
                                    MessageBox.Show("81-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop

                            ' Any finish below the limit clears CommError, including the case
                            ' where the loop was skipped because CommError was already set.
                            If timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False


                            ' A zero result means the write succeeded. On any other result the
                            ' label is left as it was, but the audit below still runs.
                            If ComPort.GetResult(0) = 0 Then

                                ' Reads the same two registers back so the screen shows what the
                                ' controller holds, not what was typed.
                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint1Addr + SetupInfoTemp.RuiOffset, 2, My.Forms.MainStartup.UpdateRate0)
                                ComPort.UpdateOnce(0)

                                Dim timeout2 As Integer
                                timeout2 = 0

                                Do While ComPort.IsBusy(0) = True And timeout2 < MainStartup.TimeoutCount And ControlMain.CommError = False
                                    timeout2 = timeout2 + 1

                                    If timeout2 = MainStartup.TimeoutCount Then
                                        MessageBox.Show("82-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                Loop

                                If timeout2 < MainStartup.TimeoutCount Then ControlMain.CommError = False


                                ' One decimal with the loop unit appended; a read-back of 72.46
                                ' shows as "72.5" followed by Unit1.
                                ClosedLoopSP1.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit1
                                ' Pushes the same text to the main screen so both views agree.
                                ControlMain.ControlSP1 = ClosedLoopSP1.Text
                            End If
                        Else
                            ' Manual path: the same write, wait and read-back sequence, aimed at
                            ' ManualPwrAddr1 plus RuiOffset.
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.ManualPwrAddr1 + SetupInfoTemp.RuiOffset, 2, My.Forms.MainStartup.UpdateRate0)

                            ComPort.Float(0, 0) = SingleValue
                            ComPort.UpdateOnce(0)

                            Dim timeout As Integer
                            timeout = 0

                            Do While ComPort.IsBusy(0) = True And timeout < MainStartup.TimeoutCount And ControlMain.CommError = False
                                timeout = timeout + 1

                                If timeout = MainStartup.TimeoutCount Then
                                    MessageBox.Show("83-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop

                            If timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False


                            If ComPort.GetResult(0) = 0 Then

                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.ManualPwrAddr1 + SetupInfoTemp.RuiOffset, 2, My.Forms.MainStartup.UpdateRate0)
                                ComPort.UpdateOnce(0)

                                Dim timeout2 As Integer
                                timeout2 = 0

                                Do While ComPort.IsBusy(0) = True And timeout2 < MainStartup.TimeoutCount And ControlMain.CommError = False
                                    timeout2 = timeout2 + 1

                                    If timeout2 = MainStartup.TimeoutCount Then
                                        MessageBox.Show("84-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                Loop

                                If timeout2 < MainStartup.TimeoutCount Then ControlMain.CommError = False


                                ' The manual read-back is shown as a percentage in PowerSP1.
                                PowerSP1.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & " %"
                                ControlMain.ControlSP1 = ClosedLoopSP1.Text
                            End If
                        End If

                    ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then 'F4 Stationary
                        ' Channels 1 to 3 write one integer register, 300, with no auto or manual
                        ' split.
                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 300, My.Forms.MainStartup.UpdateRate0)

                        ' The value is scaled up to an integer count; with F4Divisor1 of 10, an
                        ' entry of 75.5 is written as 755.
                        ComPort.Register(0, 0) = SingleValue * ControlMain.F4Divisor1
                        ComPort.UpdateOnce(0)

                        Dim timeout As Integer
                        timeout = 0

                        Do While ComPort.IsBusy(0) = True And timeout < MainStartup.TimeoutCount And ControlMain.CommError = False
                            timeout = timeout + 1

                            If timeout = MainStartup.TimeoutCount Then
                                MessageBox.Show("85-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop

                        If timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        ' Read-back happens only after a zero result, mirroring the float paths.
                        If ComPort.GetResult(0) = 0 Then

                            ' One register only, matching the single-register write.
                            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 300, 1, My.Forms.MainStartup.UpdateRate0)
                            ComPort.UpdateOnce(0)

                            Dim timeout2 As Integer
                            timeout2 = 0

                            Do While ComPort.IsBusy(0) = True And timeout2 < MainStartup.TimeoutCount And ControlMain.CommError = False
                                timeout2 = timeout2 + 1

                                If timeout2 = MainStartup.TimeoutCount Then
                                    MessageBox.Show("86-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop

                            If timeout2 < MainStartup.TimeoutCount Then ControlMain.CommError = False
                            ' Dividing by the same F4Divisor1 undoes the scaling, so 755 shows as
                            ' "75.5" with Unit1.
                            ClosedLoopSP1.Text = String.Format("{0:0.0}", (ComPort.Register(0, 0) / ControlMain.F4Divisor1)) & SetupInfoTemp.Unit1
                            ' This path sets the main screen's SPValue1 label directly instead of
                            ' ControlSP1.
                            ControlMain.SPValue1.Text = String.Format("{0:0.0}", (ComPort.Register(0, 0) / ControlMain.F4Divisor1)) & SetupInfoTemp.Unit1
                        End If

                    ElseIf SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 Then 'F4 Rotary
                        ' Channel 10 path. It uses the same float registers and sequence as
                        ' channel 0; the manual result goes to PowerSP1 as a percentage.
                        If Cmode1Label.Text = "Auto" Or Auto1Btn.Text = "Off" Then  'auto
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint1Addr + SetupInfoTemp.RuiOffset, 2, My.Forms.MainStartup.UpdateRate0)

                            ComPort.Float(0, 0) = SingleValue
                            ComPort.UpdateOnce(0)

                            Dim timeout As Integer
                            timeout = 0

                            Do While ComPort.IsBusy(0) = True And timeout < MainStartup.TimeoutCount And ControlMain.CommError = False
                                timeout = timeout + 1

                                If timeout = MainStartup.TimeoutCount Then
                                    MessageBox.Show("87-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop

                            If timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False


                            If ComPort.GetResult(0) = 0 Then

                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint1Addr + SetupInfoTemp.RuiOffset, 2, My.Forms.MainStartup.UpdateRate0)
                                ComPort.UpdateOnce(0)

                                Dim timeout2 As Integer
                                timeout2 = 0

                                Do While ComPort.IsBusy(0) = True And timeout2 < MainStartup.TimeoutCount And ControlMain.CommError = False
                                    timeout2 = timeout2 + 1

                                    If timeout2 = MainStartup.TimeoutCount Then
                                        MessageBox.Show("88-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                Loop

                                If timeout2 < MainStartup.TimeoutCount Then ControlMain.CommError = False


                                ClosedLoopSP1.Text = (String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit1)
                                ControlMain.ControlSP1 = ClosedLoopSP1.Text
                            End If
                        Else 'Manual
                            ' Manual power write for channel 10, read back and shown in PowerSP1
                            ' as a percentage.
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.ManualPwrAddr1 + SetupInfoTemp.RuiOffset, 2, My.Forms.MainStartup.UpdateRate0)

                            ComPort.Float(0, 0) = SingleValue
                            ComPort.UpdateOnce(0)

                            Dim timeout As Integer
                            timeout = 0

                            Do While ComPort.IsBusy(0) = True And timeout < MainStartup.TimeoutCount And ControlMain.CommError = False
                                timeout = timeout + 1

                                If timeout = MainStartup.TimeoutCount Then
                                    MessageBox.Show("89-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop

                            If timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False


                            If ComPort.GetResult(0) = 0 Then

                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.ManualPwrAddr1 + SetupInfoTemp.RuiOffset, 2, My.Forms.MainStartup.UpdateRate0)
                                ComPort.UpdateOnce(0)

                                Dim timeout2 As Integer
                                timeout2 = 0

                                Do While ComPort.IsBusy(0) = True And timeout2 < MainStartup.TimeoutCount And ControlMain.CommError = False
                                    timeout2 = timeout2 + 1

                                    If timeout2 = MainStartup.TimeoutCount Then
                                        MessageBox.Show("90-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                Loop

                                If timeout2 < MainStartup.TimeoutCount Then ControlMain.CommError = False


                                PowerSP1.Text = (String.Format("{0:0.0}", ComPort.Float(0, 0)) & " %")
                                ControlMain.ControlSP1 = ClosedLoopSP1.Text
                            End If
                        End If

                    Else
                        ' Scaled before the mode check, so either register gets the same integer;
                        ' with InputScale 1, an entry of 25 becomes 250.
                        SingleValue = SingleValue * (SetupInfoTemp.InputScale * 10) 'K705&K750&K7xx conversion

                        If Cmode1Label.Text = "Auto" Or Auto1Btn.Text = "Off" Then 'auto
                            ' Auto writes register 36 and manual writes register 37, one register
                            ' each.
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 36, 1, My.Forms.MainStartup.UpdateRate0)
                            ComPort.Register(0, 0) = SingleValue
                        Else 'Manual
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 37, 1, My.Forms.MainStartup.UpdateRate0)
                            ComPort.Register(0, 0) = SingleValue

                        End If

                        ' One UpdateOnce serves whichever register was configured above. This path
                        ' has no read-back, so the labels are set from the value written.
                        ComPort.UpdateOnce(0)

                        Dim timeout As Integer
                        timeout = 0

                        Do While ComPort.IsBusy(0) = True And timeout < MainStartup.TimeoutCount And ControlMain.CommError = False
                            timeout = timeout + 1

                            If timeout = MainStartup.TimeoutCount Then
                                MessageBox.Show("89-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop

                        If timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            If Cmode1Label.Text = "Auto" Or Auto1Btn.Text = "Off" Then
                                ClosedLoopSP1.Text = String.Format("{0:0.0}", SingleValue / (SetupInfoTemp.InputScale * 10)) & SetupInfoTemp.Unit1
                            Else
                                PowerSP1.Text = String.Format("{0:0.0}", SingleValue / (SetupInfoTemp.InputScale * 10)) & " %"
                            End If
                        End If
                    End If

                    ' The mode label picks which before-and-after pair goes to the audit. The
                    ' after values are the label texts as they now stand, and this method itself
                    ' rewrites ClosedLoopSP1 or PowerSP1.
                    If Cmode1Label.Text = "Manual" Then
                        AddAudit.Controller(ControlMain, TempPowerSP, PowerSP1.Text, "Change Setpoint " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    Else
                        AddAudit.Controller(ControlMain, TempSP, ClosedLoopSP1.Text, "Change Setpoint " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If

                    ' Disposing the default Keyboard1 instance means the next reference to it in
                    ' VB gets a fresh form.
                    Keyboard1.Dispose()
                End If
            Else
                ' Shown when the login test fails; nothing is written to the controller.
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
            End If
            ' Runs on every path that reaches here, whether or not the login dialog was shown.
            Login1.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub
End Class
