Imports Profile.Utility.MainStartup

Partial Public Class Control1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zone 2 button: authenticates if required, reads a number from the keypad, writes it using
    ''' one of four register layouts chosen by F4ChannelNumber, then audits the change; any
    ''' exception is reported by the Catch.
    ''' </summary>
    Private Sub SPButton2_Click(sender As Object, e As EventArgs) Handles SPBtn2.Click

        Try
            ' Passes this form's title and all its shared objects to SelectForm.Used before any
            ' dialog opens.
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' With re-authentication on, the change goes ahead only if Login1 returns OK and
            ' LoginFlag is set.
            If Menus.ReAuthenticationCkBx = True Then
                Login1.ShowDialog()
            End If
            ' VB's Or evaluates both sides, so with re-authentication off Login1.DialogResult is
            ' still read, but the result is True whatever it holds.
            If (Login1.DialogResult = DialogResult.OK And LoginFlag) Or Menus.ReAuthenticationCkBx = False Then
                ' Old texts are saved before the keypad can change anything so the audit keeps the
                ' true before value.
                TempSP = ClosedLoopSP2.Text
                TempPowerSP = PowerSP2.Text
                ' Cleared first so that an empty display after the dialog closes means nothing was
                ' entered, not a leftover from the last use.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()

                Dim Entry As Single
                ' Text that does not parse, an empty entry included, disposes the keypad and skips
                ' the write and the audit; the login dialog is still disposed below.
                If Not Single.TryParse(Keyboard1.Display1.Text, Entry) Then
                    Keyboard1.Dispose()
                Else
                    ' Channel 0 uses 32-bit float setpoints at ControlMain addresses shifted by
                    ' RuiOffset.
                    If SetUpInfoTemp.F4ChannelNumber = 0 Then
                        ' Auto mode writes the closed-loop setpoint; otherwise the value goes to
                        ' the manual power address.
                        If Cmode2Label.Text = "Auto" Or Auto2Btn.Text = "OFF" Then
                            ' Configures slot 0 to preset two consecutive registers holding one
                            ' float; for example SetPoint2Addr 100 with RuiOffset 2 targets
                            ' registers 102 and 103.
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint2Addr + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            ' The data buffer is filled after the slot is configured and before
                            ' UpdateOnce sends the single transaction.
                            ComPort.Float(0, 0) = Entry
                            ComPort.UpdateOnce(0)
                            ' Busy-waits without sleeping for up to TimeoutCount polls and stops
                            ' early if another site has already set CommError.
                            Dim cnt As Integer = 0
                            Do While ComPort.IsBusy(0) And cnt < TimeoutCount And ControlMain.CommError = False
                                cnt = cnt + 1
                                ' The numeric prefix in each timeout message differs per call
                                ' site, which tells which transaction timed out.
                                If cnt = TimeoutCount Then
                                    MessageBox.Show("91-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop
                            ' A successful poll clears the shared flag; when CommError was already
                            ' set on entry the loop never runs, cnt stays 0, and the flag is
                            ' cleared here too.
                            If cnt < TimeoutCount Then ControlMain.CommError = False
                            ' Labels are refreshed only when the slot reports a zero result code.
                            If ComPort.GetResult(0) = 0 Then
                                'Readback
                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint2Addr + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                ComPort.UpdateOnce(0)
                                Dim cnt2 As Integer = 0
                                Do While ComPort.IsBusy(0) And cnt2 < TimeoutCount And ControlMain.CommError = False
                                    cnt2 = cnt2 + 1
                                    If cnt2 = TimeoutCount Then
                                        MessageBox.Show("92-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                Loop
                                If cnt2 < TimeoutCount Then ControlMain.CommError = False
                                ' PV2Number values 2, 3 and 4 take their suffix from
                                ' ControlMain.ProfileUnits2; every other value uses
                                ' SetupInfoTemp.Unit2.
                                If ControlMain.PV2Number = 2 Or ControlMain.PV2Number = 3 Or ControlMain.PV2Number = 4 Then
                                    ' The format rounds to one decimal, so a readback of 25.46
                                    ' shows "25.5".
                                    ClosedLoopSP2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & ControlMain.ProfileUnits2
                                    ControlMain.ControlSP2 = ClosedLoopSP2.Text
                                Else
                                    ClosedLoopSP2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit2
                                    ControlMain.ControlSP2 = ClosedLoopSP2.Text
                                End If
                            End If
                        Else
                            ' Manual mode writes the float to ManualPwrAddr2 plus RuiOffset.
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.ManualPwrAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            ComPort.Float(0, 0) = Entry
                            ComPort.UpdateOnce(0)
                            Dim cnt As Integer = 0
                            Do While ComPort.IsBusy(0) And (cnt < TimeoutCount) And ControlMain.CommError = False
                                cnt = cnt + 1
                                If cnt = TimeoutCount Then
                                    MessageBox.Show("93-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop
                            If cnt < TimeoutCount Then ControlMain.CommError = False
                            If ComPort.GetResult(0) = 0 Then
                                'Readback
                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.ManualPwrAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                ComPort.UpdateOnce(0)
                                Dim cnt2 As Integer = 0
                                Do While ComPort.IsBusy(0) And cnt2 < TimeoutCount And ControlMain.CommError = False
                                    cnt2 = cnt2 + 1
                                    If cnt2 = TimeoutCount Then
                                        MessageBox.Show("94-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                Loop
                                If cnt2 < TimeoutCount Then ControlMain.CommError = False
                                PowerSP2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & " %"
                                ControlMain.ControlSP2 = ClosedLoopSP2.Text
                            End If
                        End If
                    ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                        ' These channels hold the setpoint as a scaled 16-bit integer in a single
                        ' register.
                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 319, MainStartup.UpdateRate0)
                        ' Scales by F4Divisor2; with a divisor of 10, 25.5 becomes 255. CShort
                        ' rounds halves to even and throws OverflowException outside
                        ' −32768..32767, which the Catch reports, so nothing further runs.
                        ComPort.Register(0, 0) = CShort(Entry * ControlMain.F4Divisor2)
                        ComPort.UpdateOnce(0)
                        Dim cnt As Integer = 0
                        Do While ComPort.IsBusy(0) And cnt < TimeoutCount And ControlMain.CommError = False
                            cnt = cnt + 1
                            If cnt = TimeoutCount Then
                                MessageBox.Show("95-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If cnt < TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            'Readback
                            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 319, 1, MainStartup.UpdateRate0)
                            ComPort.UpdateOnce(0)
                            Dim cnt2 As Integer = 0
                            Do While ComPort.IsBusy(0) And cnt2 < TimeoutCount And ControlMain.CommError = False
                                cnt2 = cnt2 + 1
                                If cnt2 = TimeoutCount Then
                                    MessageBox.Show("96-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop
                            If cnt2 < TimeoutCount Then ControlMain.CommError = False
                            ' Divides by the same divisor: 255 / 10 gives "25.5". Both this label
                            ' and ControlMain.SPValue2 are set, but ControlMain.ControlSP2 is not
                            ' updated in this branch.
                            ClosedLoopSP2.Text = String.Format("{0:0.0}", (ComPort.Register(0, 0) / ControlMain.F4Divisor2)) & SetupInfoTemp.Unit2
                            ControlMain.SPValue2.Text = String.Format("{0:0.0}", (ComPort.Register(0, 0) / ControlMain.F4Divisor2)) & SetupInfoTemp.Unit2
                        End If
                    ElseIf SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 Then
                        If Cmode2Label.Text = "Auto" Or Auto2Btn.Text = "Off" Then
                            ' Same float layout as channel 0, but the displayed suffix is always
                            ' Unit2.
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint2Addr + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            ComPort.Float(0, 0) = Entry
                            ComPort.UpdateOnce(0)
                            Dim cnt As Integer = 0
                            Do While ComPort.IsBusy(0) And cnt < TimeoutCount And ControlMain.CommError = False
                                cnt = cnt + 1
                                If cnt = TimeoutCount Then
                                    MessageBox.Show("97-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop
                            If cnt < TimeoutCount Then ControlMain.CommError = False
                            If ComPort.GetResult(0) = 0 Then
                                'Readback
                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint2Addr + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                ComPort.UpdateOnce(0)
                                Dim cnt2 As Integer = 0
                                Do While ComPort.IsBusy(0) And cnt2 < TimeoutCount And ControlMain.CommError = False
                                    cnt2 = cnt2 + 1
                                    If cnt2 = TimeoutCount Then
                                        MessageBox.Show("98-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                Loop
                                If cnt2 < TimeoutCount Then ControlMain.CommError = False
                                ' Readback text goes to both this label and
                                ' ControlMain.ControlSP2.
                                ClosedLoopSP2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit2
                                ControlMain.ControlSP2 = ClosedLoopSP2.Text
                            End If
                        Else
                            ' Manual mode for channel 10 targets ManualPwrAddr2 plus RuiOffset.
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.ManualPwrAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            ComPort.Float(0, 0) = Entry
                            ComPort.UpdateOnce(0)
                            Dim cnt As Integer = 0
                            Do While ComPort.IsBusy(0) And (cnt < TimeoutCount) And ControlMain.CommError = False
                                cnt = cnt + 1
                                If cnt = TimeoutCount Then
                                    MessageBox.Show("99-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop
                            If cnt < TimeoutCount Then ControlMain.CommError = False
                            If ComPort.GetResult(0) = 0 Then
                                'Readback
                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.ManualPwrAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                ComPort.UpdateOnce(0)
                                Dim cnt2 As Integer = 0
                                Do While ComPort.IsBusy(0) And cnt2 < TimeoutCount And ControlMain.CommError = False
                                    cnt2 = cnt2 + 1
                                    If cnt2 = TimeoutCount Then
                                        MessageBox.Show("100-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                Loop
                                If cnt2 < TimeoutCount Then ControlMain.CommError = False
                                PowerSP2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & " %"
                                ControlMain.ControlSP2 = ClosedLoopSP2.Text
                            End If
                        End If
                    Else
                        ' Handles channels 4 to 9 and 11 upward. The entry is scaled by InputScale
                        ' × 10, so with InputScale 1 an entry of 25.5 becomes 255.
                        Entry = Entry * (SetUpInfoTemp.InputScale * 10)
                        If Cmode2Label.Text = "Auto" Or Auto2Btn.Text = "Off" Then
                            ' Auto mode writes register 41 and manual mode writes register 42,
                            ' each as one 16-bit integer; CShort has the same rounding and
                            ' overflow behaviour as above.
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 41, 1, MainStartup.UpdateRate0)
                            ComPort.Register(0, 0) = CShort(Entry)
                        Else
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 42, 1, MainStartup.UpdateRate0)
                            ComPort.Register(0, 0) = CShort(Entry)
                        End If
                        ' No readback follows in this branch, so the labels are set from the value
                        ' written.
                        ComPort.UpdateOnce(0)
                        Dim cnt As Integer = 0
                        Do While ComPort.IsBusy(0) And cnt < TimeoutCount And ControlMain.CommError = False
                            cnt = cnt + 1
                            If cnt = TimeoutCount Then
                                MessageBox.Show("89-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If cnt < TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            If Cmode2Label.Text = "Auto" Or Auto2Btn.Text = "Off" Then
                                ClosedLoopSP2.Text = String.Format("{0:0.0}", Entry / (SetUpInfoTemp.InputScale * 10)) & SetupInfoTemp.Unit2
                            Else
                                PowerSP2.Text = String.Format("{0:0.0}", Entry / (SetUpInfoTemp.InputScale * 10)) & " %"
                            End If
                        End If
                    End If
                    ' Only the exact text "Manual" audits the power label; any other mode text
                    ' audits the closed-loop label.
                    If Cmode2Label.Text = "Manual" Then
                        ' Records the saved before text, the label's current text and a "Change
                        ' Setpoint" description with the zone 2 name.
                        AddAudit.Controller(ControlMain, TempPowerSP, PowerSP2.Text, "Change Setpoint " & SetupInfoTemp.ZoneName2, SetupInfoTemp, DataLogSettingsTemp)
                    Else
                        AddAudit.Controller(ControlMain, TempSP, ClosedLoopSP2.Text, "Change Setpoint " & SetupInfoTemp.ZoneName2, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                    ' The keypad is disposed after each successful entry, as it is on the
                    ' empty-entry path.
                    Keyboard1.Dispose()
                End If
                ' Login1 is disposed on every accepted path, whether or not the dialog was shown.
                Login1.Dispose()
            Else
                ' Shown when re-authentication is on and the dialog was cancelled or LoginFlag is
                ' false; nothing is written.
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show("Parameter could not be changed! " & ex.Message)
            Keyboard1.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Zone 4 button: same login, keypad and audit flow as zone 2, but with no F4ChannelNumber
    ''' branching and no RuiOffset. It always uses two-register float values at ControlMain's zone 4
    ''' addresses.
    ''' </summary>
    Private Sub SPBtn4_Click(sender As Object, e As EventArgs) Handles SPBtn4.Click
        Try
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' Re-authentication follows the same rule as zone 2.
            If Menus.ReAuthenticationCkBx = True Then
                Login1.ShowDialog()
            End If

            If (Login1.DialogResult = DialogResult.OK And LoginFlag) Or Menus.ReAuthenticationCkBx = False Then
                ' Before values are saved so the audit entry can show what was replaced.
                TempSP = ClosedLoopSP4.Text
                TempPowerSP = PowerSP4.Text

                ' Clearing the display makes an empty result mean no entry.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()

                Dim Entry As Single
                ' Text that does not parse, an empty entry included, skips the write.
                If Not Single.TryParse(Keyboard1.Display1.Text, Entry) Then
                    Keyboard1.Dispose()
                Else
                    ' Auto mode, or the button reading "OFF", writes the closed-loop setpoint at
                    ' SetPoint4Addr.
                    If CMode4Label.Text = "Auto" Or Auto4Btn.Text = "OFF" Then
                        ' Unlike zone 2, no RuiOffset is added to SetPoint4Addr.
                        ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint4Addr, 2, MainStartup.UpdateRate0)
                        ComPort.Float(0, 0) = Entry
                        ComPort.UpdateOnce(0)
                        Dim cnt As Integer = 0
                        Do While ComPort.IsBusy(0) And cnt < TimeoutCount And ControlMain.CommError = False
                            cnt = cnt + 1
                            If cnt = TimeoutCount Then
                                MessageBox.Show("101-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If cnt < TimeoutCount Then ControlMain.CommError = False
                        ' Readback and display run only on a zero result code.
                        If ComPort.GetResult(0) = 0 Then
                            'Readback
                            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint4Addr, 2, MainStartup.UpdateRate0)
                            ComPort.UpdateOnce(0)
                            Dim cnt2 As Integer = 0
                            Do While ComPort.IsBusy(0) And cnt < TimeoutCount And ControlMain.CommError = False
                                cnt2 = cnt2 + 1
                                If cnt2 = TimeoutCount Then
                                    MessageBox.Show("102-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop
                            If cnt2 < TimeoutCount Then ControlMain.CommError = False
                            ' The suffix is always Unit4.
                            ClosedLoopSP4.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit4
                            ControlMain.ControlSP4 = ClosedLoopSP4.Text
                        End If
                    Else
                        ' Manual mode writes the float to ManualPwrAddr4.
                        ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.ManualPwrAddr4, 2, MainStartup.UpdateRate0)
                        ComPort.Float(0, 0) = Entry
                        ComPort.UpdateOnce(0)
                        Dim cnt As Integer = 0
                        Do While ComPort.IsBusy(0) And cnt < TimeoutCount And ControlMain.CommError = False
                            cnt = cnt + 1
                            If cnt = TimeoutCount Then
                                MessageBox.Show("103-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If cnt < TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            'Readback
                            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.ManualPwrAddr4, 2, MainStartup.UpdateRate0)
                            ComPort.UpdateOnce(0)
                            Dim cnt2 As Integer = 0
                            Do While ComPort.IsBusy(0) And cnt2 < TimeoutCount And ControlMain.CommError = False
                                cnt2 = cnt2 + 1
                                If cnt2 = TimeoutCount Then
                                    MessageBox.Show("104-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop
                            If cnt2 < TimeoutCount Then ControlMain.CommError = False
                            ' Power is shown with a " %" suffix, and the same text goes into
                            ' ControlMain.ControlSP4.
                            PowerSP4.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & " %"
                            ControlMain.ControlSP4 = PowerSP4.Text
                        End If
                    End If
                    ' The mode label decides whether the power text or the setpoint text is audited,
                    ' with the zone 4 name in the description.
                    If CMode4Label.Text = "Manual" Then
                        AddAudit.Controller(ControlMain, TempPowerSP, PowerSP4.Text, "Change Setpoint " & SetupInfoTemp.ZoneName4, SetupInfoTemp, DataLogSettingsTemp)
                    Else
                        AddAudit.Controller(ControlMain, TempSP, ClosedLoopSP4.Text, "Change Setpoint " & SetupInfoTemp.ZoneName4, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                    Keyboard1.Dispose()
                End If
                ' Login1 is disposed on every accepted path.
                Login1.Dispose()
            Else
                ' Reached only when re-authentication is on and the login failed; no register is
                ' touched.
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show("Parameter could not be changed! " & ex.Message)
            Keyboard1.Dispose()
        End Try
    End Sub


End Class
