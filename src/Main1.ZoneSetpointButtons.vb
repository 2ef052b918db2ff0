Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Paints only the item background; no item text or focus rectangle is drawn here.
    ''' </summary>
    Private Sub AlarmListBx_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        e.DrawBackground()

    End Sub
    ''' <summary>
    ''' Set Point 1
    ''' </summary>

    Private Sub SPBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SPBtn1.Click 'Set Point 1
        ' Any exception below, such as an OverflowException from CShort, lands in the Catch.
        ' The handler then shows the message and disposes Keyboard1, with no audit entry.
        Try
            Dim Temp As Single

            ' Runs before the keypad opens, handing over this panel and every shared object it
            ' holds. The rest of the handler reads SetupInfoTemp, Control and ComPort.
            SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' Clearing the display means a keypad closed without input returns empty text, which
            ' the check below treats as a cancel.
            Keyboard1.Display1.Text = ""
            ' ShowDialog blocks until the keypad closes, so the text read next is the final entry.
            Keyboard1.ShowDialog()
            TempValue = SP1Value.Text()
            ' Parsing uses the current culture and allows group separators, so "1,5" becomes 15
            ' under an English culture. Text that does not parse, empty text included, ends the
            ' handler before any Modbus traffic or audit entry.
            If Not Single.TryParse(Keyboard1.Display1.Text, Temp) Then
                Keyboard1.Dispose()
                Exit Sub
            End If

            ' Three paths, chosen by F4ChannelNumber. 0 writes a float to SetPoint1Addr or
            ' ManualPwrAddr1. 1 to 3 writes one scaled integer register. Any other value,
            ' negatives included, writes a float at the base address plus RuiOffset.
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ' Or evaluates both sides. An "Auto" label or a button reading "Off" selects the
                ' setpoint; any other label text with the button not reading "Off" writes manual
                ' power instead.
                If Control.Cmode1Label.Text = "Auto" Or Control.Auto1Btn.Text = "Off" Then
                    ' Sets up a write of two registers, one 32-bit float, to the slave at
                    ' SetupInfoTemp.NetworkAddr. CShort throws if that address does not fit in 16
                    ' bits. Nothing is sent until UpdateOnce.
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), SetPoint1Addr, 2, MainStartup.UpdateRate0)
                    ' The value has to be placed into the slot after the request is set up and
                    ' before UpdateOnce, so that the request carries Temp.
                    ComPort.Float(0, 0) = Temp
                    ComPort.UpdateOnce()
                    Dim i1 As Integer = 0
                    ' Busy-waits on the UI thread without sleeping, so the timeout is a count of
                    ' polls, not a span of time. If the count reaches TimeoutCount while still
                    ' busy, the message is shown and CommError is set, which ends the loop.
                    While (ComPort.IsBusy(0) And i1 < MainStartup.TimeoutCount And CommError = False)
                        i1 = i1 + 1
                        If i1 = MainStartup.TimeoutCount Then
                            ' Every wait shows its own numeric prefix, so the prefix tells which
                            ' wait ran out.
                            System.Windows.Forms.MessageBox.Show("81-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    End While

                    ' Finishing under the count clears an earlier error. Reaching the count leaves
                    ' CommError True, so the next wait is skipped.
                    If i1 < MainStartup.TimeoutCount Then
                        CommError = False
                    End If

                    ' A zero result is taken as success. Otherwise the read back, the label
                    ' update and the audit entry below are skipped.
                    If ComPort.GetResult(0) = 0 Then
                        ' Reads the same two registers back, so the label shows what the
                        ' controller holds rather than what was typed.
                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), SetPoint1Addr, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce()

                        Dim i2 As Integer = 0
                        While (ComPort.IsBusy(0) And i2 < MainStartup.TimeoutCount And CommError = False)
                            i2 = i2 + 1
                            If i2 = MainStartup.TimeoutCount Then
                                System.Windows.Forms.MessageBox.Show("82-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                                CommError = True
                            End If
                        End While

                        If i2 < MainStartup.TimeoutCount Then
                            CommError = False
                        End If

                        ' The {0:0.0} format rounds to one decimal: a read-back of 72.46 shows
                        ' "72.5" followed by Unit1.
                        Control.ClosedLoopSP1.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit1
                        ControlSP1 = Control.ClosedLoopSP1.Text
                    End If
                Else
                    ' Same write, wait, read back and show sequence as the setpoint path, but at
                    ' ManualPwrAddr1.
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ManualPwrAddr1, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Temp
                    ComPort.UpdateOnce()
                    Dim i2 As Integer = 0
                    While (ComPort.IsBusy(0) And i2 < MainStartup.TimeoutCount And CommError = False)
                        i2 = i2 + 1
                        If i2 = MainStartup.TimeoutCount Then
                            System.Windows.Forms.MessageBox.Show("83-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    End While

                    If i2 < MainStartup.TimeoutCount Then
                        CommError = False
                    End If

                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ManualPwrAddr1, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce()

                        Dim i3 As Integer = 0
                        While (ComPort.IsBusy(0) And i3 < MainStartup.TimeoutCount And CommError = False)
                            i3 = i3 + 1
                            If i3 = MainStartup.TimeoutCount Then
                                System.Windows.Forms.MessageBox.Show("84-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                                CommError = True
                            End If
                        End While

                        If i3 < MainStartup.TimeoutCount Then
                            CommError = False
                        End If

                        Control.PowerSP1.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & " %"
                        ControlSP1 = Control.ClosedLoopSP1.Text
                    End If
                End If

            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                ' For F4ChannelNumber 1 to 3 the value goes into one 16-bit register at fixed
                ' address 300, as a scaled integer.
                ComPort.PresetSingleRegister(0, CShort(SetupInfoTemp.NetworkAddr), 300, MainStartup.UpdateRate0)
                ' Example: Temp 25.5 with F4Divisor1 10 gives 255. CShort rounds halves to even,
                ' so 25.25 becomes 252.5 and then 252. A product above 32767, such as 4000 times
                ' 10, throws and ends in the Catch.
                ComPort.Register(0, 0) = CShort(Temp * F4Divisor1)
                ComPort.UpdateOnce()

                Dim i4 As Integer = 0
                While (ComPort.IsBusy(0) And i4 < MainStartup.TimeoutCount And CommError = False)
                    i4 = i4 + 1
                    If i4 = MainStartup.TimeoutCount Then
                        System.Windows.Forms.MessageBox.Show("85-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                        CommError = True
                    End If
                End While

                If i4 < MainStartup.TimeoutCount Then
                    CommError = False
                End If
                ' The read back happens only when the write reported a zero result.
                If ComPort.GetResult(0) = 0 Then
                    ' Reads a count of 1 register here, against 2 for the float paths.
                    ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), 300, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce()

                    Dim i5 As Integer = 0
                    While (ComPort.IsBusy(0) And i5 < MainStartup.TimeoutCount And CommError = False)
                        i5 = i5 + 1
                        If i5 = MainStartup.TimeoutCount Then
                            System.Windows.Forms.MessageBox.Show("86-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    End While

                    If i5 < MainStartup.TimeoutCount Then
                        CommError = False
                    End If

                    ' "/" is floating-point division, so register 255 over divisor 10 shows
                    ' "25.5", not "25". This branch fills SPValue1 and leaves ControlSP1
                    ' unchanged.
                    Control.ClosedLoopSP1.Text = String.Format("{0:0.0}", ComPort.Register(0, 0) / F4Divisor1) & SetupInfoTemp.Unit1
                    SPValue1.Text = String.Format("{0:0.0}", ComPort.Register(0, 0) / F4Divisor1) & SetupInfoTemp.Unit1
                End If
            Else
                If Control.Cmode1Label.Text = "Auto" Or Control.Auto1Btn.Text = "Off" Then
                    ' RuiOffset shifts the base address: with SetPoint1Addr 100 and RuiOffset 50
                    ' the write goes to register 150.
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), SetPoint1Addr + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Temp
                    ComPort.UpdateOnce()

                    Dim i6 As Integer = 0
                    While (ComPort.IsBusy(0) And i6 < MainStartup.TimeoutCount And CommError = False)
                        i6 = i6 + 1
                        If i6 = MainStartup.TimeoutCount Then
                            System.Windows.Forms.MessageBox.Show("87-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    End While

                    If i6 < MainStartup.TimeoutCount Then
                        CommError = False
                    End If

                    ' No read request follows here. The label takes ComPort.Float(0, 0) from the
                    ' write request in slot 0.
                    If ComPort.GetResult(0) = 0 Then
                        Control.ClosedLoopSP1.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit1
                        ControlSP1 = Control.ClosedLoopSP1.Text
                    End If
                Else
                    ' Manual power with the same offset. Unlike the setpoint write above, this
                    ' path does issue a separate read back.
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ManualPwrAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Temp
                    ComPort.UpdateOnce()

                    Dim i7 As Integer = 0
                    While (ComPort.IsBusy(0) And i7 < MainStartup.TimeoutCount And CommError = False)
                        i7 = i7 + 1
                        If i7 = MainStartup.TimeoutCount Then
                            System.Windows.Forms.MessageBox.Show("89-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    End While

                    If i7 < MainStartup.TimeoutCount Then
                        CommError = False
                    End If

                    If ComPort.GetResult(0) = 0 Then

                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ManualPwrAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce()

                        Dim i8 As Integer = 0
                        While (ComPort.IsBusy(0) And i8 < MainStartup.TimeoutCount And CommError = False)
                            i8 = i8 + 1
                            If i8 = MainStartup.TimeoutCount Then
                                System.Windows.Forms.MessageBox.Show("90-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                                CommError = True
                            End If
                        End While

                        If i8 < MainStartup.TimeoutCount Then
                            CommError = False
                        End If

                        Control.PowerSP1.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & " %"
                        ControlSP1 = Control.ClosedLoopSP1.Text
                    End If
                End If
            End If
            ' Written only when the last request reported success. The before value is TempValue;
            ' the after value is the label filled above: the power label after a manual power
            ' write, otherwise the setpoint label.
            If ComPort.GetResult(0) = 0 Then
                AddAudit.Controller(Me, TempValue, If((SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0) Or Control.Cmode1Label.Text = "Auto" Or Control.Auto1Btn.Text = "Off", Control.ClosedLoopSP1.Text, Control.PowerSP1.Text), "Changed Setpoint 1", SetupInfoTemp, DataLogSettingsTemp)
            End If
            ' Reached only when nothing above threw.
            Keyboard1.Dispose()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Setpoint 1 was not written: " & ex.Message)
            Keyboard1.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Set Point 2
    ''' </summary>
    ''' <param name="sender">set point # 2</param>

    Private Sub SPBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SPBtn2.Click 'Set Point 2
        ' Same flow as the loop 1 handler, using Cmode2Label, Auto2Btn, Unit2, F4Divisor2 and the
        ' loop 2 addresses.
        Try
            Dim NetworkAddr As Integer

            Dim Temp As Single

            SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Keyboard1.Display1.Text = ""
            Keyboard1.ShowDialog()
            TempValue = SP2Value.Text()
            ' NetworkAddr holds RuiOffset here, not the slave address. So the F4ChannelNumber 0
            ' addresses of loop 2 are offset exactly as in the last branch, while the slave is
            ' still SetupInfoTemp.NetworkAddr.
            NetworkAddr = SetupInfoTemp.RuiOffset

            If Not Single.TryParse(Keyboard1.Display1.Text, Temp) Then
                Keyboard1.Dispose()
                Exit Sub
            End If

            If (SetupInfoTemp.F4ChannelNumber = 0) Then
                If Control.Cmode2Label.Text = "Auto" Or Control.Auto2Btn.Text = "Off" Then
                    ' With SetPoint2Addr 100 and RuiOffset 50, the float goes to registers 150 and
                    ' 151.
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), SetPoint2Addr + NetworkAddr, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Temp
                    ComPort.UpdateOnce()

                    Dim i9 As Integer = 0
                    While (ComPort.IsBusy(0) And i9 < MainStartup.TimeoutCount And CommError = False)
                        i9 = i9 + 1
                        If i9 = MainStartup.TimeoutCount Then
                            System.Windows.Forms.MessageBox.Show("91-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    End While

                    If i9 < MainStartup.TimeoutCount Then
                        CommError = False
                    End If

                    ' A zero result leads to the read back; any other result leaves the labels
                    ' unchanged.
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), SetPoint2Addr + NetworkAddr, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce()

                        Dim i10 As Integer = 0
                        While (ComPort.IsBusy(0) And i10 < MainStartup.TimeoutCount And CommError = False)
                            i10 = i10 + 1
                            If i10 = MainStartup.TimeoutCount Then
                                System.Windows.Forms.MessageBox.Show("92-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                                CommError = True
                            End If
                        End While

                        If i10 < MainStartup.TimeoutCount Then
                            CommError = False
                        End If

                        Control.ClosedLoopSP2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit2
                        ControlSP2 = Control.ClosedLoopSP2.Text
                    End If
                Else
                    ' The manual-power write for loop 2, at ManualPwrAddr2 plus the offset.
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ManualPwrAddr2 + NetworkAddr, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Temp
                    ComPort.UpdateOnce()

                    Dim i11 As Integer = 0
                    While (ComPort.IsBusy(0) And i11 < MainStartup.TimeoutCount And CommError = False)
                        i11 = i11 + 1
                        If i11 = MainStartup.TimeoutCount Then
                            System.Windows.Forms.MessageBox.Show("93-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    End While

                    If i11 < MainStartup.TimeoutCount Then
                        CommError = False
                    End If

                    If ComPort.GetResult(0) = 0 Then

                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ManualPwrAddr2 + NetworkAddr, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce()

                        Dim i12 As Integer = 0
                        While (ComPort.IsBusy(0) And i12 < MainStartup.TimeoutCount And CommError = False)
                            i12 = i12 + 1
                            If i12 = MainStartup.TimeoutCount Then
                                System.Windows.Forms.MessageBox.Show("94-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                                CommError = True
                            End If
                        End While

                        If i12 < MainStartup.TimeoutCount Then
                            CommError = False
                        End If

                        Control.PowerSP2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & " %"
                        ControlSP2 = Control.ClosedLoopSP2.Text
                    End If
                End If
            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                ' Loop 2's scaled register, at fixed address 319, uses the same rounding and
                ' overflow behaviour as loop 1 but with F4Divisor2.
                ComPort.PresetSingleRegister(0, CShort(SetupInfoTemp.NetworkAddr), 319, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = CShort(Temp * F4Divisor2)
                ComPort.UpdateOnce()

                Dim i13 As Integer = 0
                While (ComPort.IsBusy(0) And i13 < MainStartup.TimeoutCount And CommError = False)
                    i13 = i13 + 1
                    If i13 = MainStartup.TimeoutCount Then
                        System.Windows.Forms.MessageBox.Show("95-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                        CommError = True
                    End If
                End While

                If i13 < MainStartup.TimeoutCount Then
                    CommError = False
                End If

                If ComPort.GetResult(0) = 0 Then
                    ' Single-register read back of the scaled value.
                    ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), 319, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce()

                    Dim i14 As Integer = 0
                    While (ComPort.IsBusy(0) And i14 < MainStartup.TimeoutCount And CommError = False)
                        i14 = i14 + 1
                        If i14 = MainStartup.TimeoutCount Then
                            System.Windows.Forms.MessageBox.Show("96-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    End While

                    If i14 < MainStartup.TimeoutCount Then
                        CommError = False
                    End If

                    ' Divides by F4Divisor2 as floating point. This branch fills SPValue2 and
                    ' leaves ControlSP2 unchanged.
                    Control.ClosedLoopSP2.Text = String.Format("{0:0.0}", ComPort.Register(0, 0) / F4Divisor2) & SetupInfoTemp.Unit2
                    SPValue2.Text = String.Format("{0:0.0}", ComPort.Register(0, 0) / F4Divisor2) & SetupInfoTemp.Unit2
                End If
            Else
                ' F4ChannelNumber values of 4 or more, or negative, use float registers at the
                ' base address plus RuiOffset.
                If Control.Cmode2Label.Text = "Auto" Or Control.Auto2Btn.Text = "Off" Then
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), SetPoint2Addr + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Temp
                    ComPort.UpdateOnce()

                    Dim i15 As Integer = 0
                    While (ComPort.IsBusy(0) And i15 < MainStartup.TimeoutCount And CommError = False)
                        i15 = i15 + 1
                        If i15 = MainStartup.TimeoutCount Then
                            System.Windows.Forms.MessageBox.Show("97-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    End While

                    If i15 < MainStartup.TimeoutCount Then
                        CommError = False
                    End If

                    ' The read back runs only after a zero result from the write.
                    If ComPort.GetResult(0) = 0 Then

                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), SetPoint2Addr + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce()

                        Dim i16 As Integer = 0
                        While (ComPort.IsBusy(0) And i16 < MainStartup.TimeoutCount And CommError = False)
                            i16 = i16 + 1
                            If i16 = MainStartup.TimeoutCount Then
                                System.Windows.Forms.MessageBox.Show("98-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                                CommError = True
                            End If
                        End While

                        If i16 < MainStartup.TimeoutCount Then
                            CommError = False
                        End If

                        Control.ClosedLoopSP2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit2
                        ControlSP2 = Control.ClosedLoopSP2.Text
                    End If
                Else
                    ' Manual power for these channel numbers, at ManualPwrAddr2 plus RuiOffset.
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ManualPwrAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Temp
                    ComPort.UpdateOnce()

                    Dim i17 As Integer = 0
                    While (ComPort.IsBusy(0) And i17 < MainStartup.TimeoutCount And CommError = False)
                        i17 = i17 + 1
                        If i17 = MainStartup.TimeoutCount Then
                            System.Windows.Forms.MessageBox.Show("99-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                            CommError = True
                        End If
                    End While

                    If i17 < MainStartup.TimeoutCount Then
                        CommError = False
                    End If

                    If ComPort.GetResult(0) = 0 Then

                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ManualPwrAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce()

                        Dim i18 As Integer = 0
                        While (ComPort.IsBusy(0) And i18 < MainStartup.TimeoutCount And CommError = False)
                            i18 = i18 + 1
                            If i18 = MainStartup.TimeoutCount Then
                                System.Windows.Forms.MessageBox.Show("100-Communications Error, Please check serial port settings, Ethernet IP Adress And Or restart PC")
                                CommError = True
                            End If
                        End While

                        If i18 < MainStartup.TimeoutCount Then
                            CommError = False
                        End If

                        Control.PowerSP2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & " %"
                        ControlSP2 = Control.ClosedLoopSP2.Text
                    End If
                End If
            End If
            ' Loop 2's audit entry: TempValue as the before value and the label filled above as
            ' the after value. It is written only when the last request reported success.
            If ComPort.GetResult(0) = 0 Then
                AddAudit.Controller(Me, TempValue, If((SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0) Or Control.Cmode2Label.Text = "Auto" Or Control.Auto2Btn.Text = "Off", Control.ClosedLoopSP2.Text, Control.PowerSP2.Text), "Changed Setpoint 2", SetupInfoTemp, DataLogSettingsTemp)
            End If
            ' Reached only when nothing above threw.
            Keyboard1.Dispose()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Setpoint 2 was not written: " & ex.Message)
            Keyboard1.Dispose()
        End Try
    End Sub

End Class
