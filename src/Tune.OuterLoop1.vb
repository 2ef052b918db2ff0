Partial Public Class Tune
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a keypad value to the outer heat proportional band register and reads it back. The
    ''' label and audit trail change only after both the write and the read-back report success. The
    ''' other three handlers repeat these steps with their own addresses, labels and error numbers.
    ''' </summary>
    Private Sub OuterHeatPBBtn1_Click(sender As Object, e As EventArgs) Handles OuterHeatPBBtn1.Click
        Try
            If IsLoaded Then
                Dim Result As Integer
                Dim NewValue As Single
                ' Called before the keypad opens, with the form's text, the form itself and every
                ' reference the form holds.
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                ' Clearing the display first lets an empty display after the dialog closes mean
                ' that nothing was entered.
                Keyboard1.Display1.Text = ""
                ' Modal, so the handler waits here until the keypad is closed.
                Keyboard1.ShowDialog()
                ' Captured before any write, so this is still the value shown before the change.
                TempValue = OuterHeatPBLbl1.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""

                ' An empty keypad display skips all Modbus traffic, so the label stays as it was
                ' and no audit entry is made.
                If Keyboard1.Display1.Text <> "" Then
                    ' Channel number 0 selects the outer-loop address. Above 9, ZoneLoopComboBox1
                    ' chooses between loop addresses, and a value of 0 maps to the Addr2 set. In
                    ' every case RuiOffset is added to the base address; for example, a base of
                    ' 100 with an offset of 50 targets register 150. Channels 1 to 9 have no
                    ' address here, so nothing is sent and the load error is shown.
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        ' A count of 2 registers carries one 32-bit Single, since each Modbus
                        ' holding register is 16 bits.
                        comport.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterHeatPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    Else
                        If SetupInfoTemp.F4ChannelNumber > 9 Then
                            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                                comport.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HeatPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            Else
                                comport.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HeatPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            End If
                        Else
                            MessageBox.Show("Outer Heat PB 1 Load Error")
                            Exit Sub
                        End If
                    End If

                    ' Must be set after the write request is configured and before UpdateOnce,
                    ' because UpdateOnce sends whatever is in slot 0's buffer.
                    ComPort.Float(0, 0) = NewValue

                    ' Starts one transaction on slot 0. The loop below polls until it finishes.
                    ComPort.UpdateOnce(0)
                    Dim Count As Integer = 0
                    ' The limit counts loop passes, not elapsed time, because IsBusy is polled
                    ' with no wait between checks. The loop ends when the port is idle or when
                    ' TimeoutCount is reached, whatever CommError held before the write.
                    Do While ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount
                        Count += 1
                        ' Fires once on the last pass. The number in the message tells which
                        ' handler and which step timed out.
                        If Count = MainStartup.TimeoutCount Then
                            MessageBox.Show("274-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    ' Any exit before the limit clears the shared error flag.
                    If Count < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    ' Zero is treated as success. Any other result skips the read-back and shows
                    ' the load error below.
                    Result = ComPort.GetResult(0)
                    If Result = 0 Then
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            ' The read-back targets the same address chosen for the write, so the
                            ' label shows what the controller actually holds.
                            comport.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterHeatPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0) 'Value loaded by the keyboard
                        Else
                            If SetupInfoTemp.F4ChannelNumber > 9 Then
                                If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                                    comport.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HeatPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                Else
                                    comport.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HeatPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                End If
                            End If
                        End If
                        ' Slot 0 is reused, so this read replaces the write request. After it
                        ' completes, Float(0, 0) holds the value read back rather than the value
                        ' entered.
                        ComPort.UpdateOnce(0)
                        Dim Count11 As Integer = 0
                        ' Same iteration-limited wait as for the write, with its own message
                        ' number.
                        Do While ComPort.IsBusy(0) And Count11 < MainStartup.TimeoutCount
                            Count11 += 1
                            If Count11 = MainStartup.TimeoutCount Then
                                MessageBox.Show("275-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If Count11 < MainStartup.TimeoutCount Then ControlMain.CommError = False

                        ' Checked again so that a failed read never overwrites the label with
                        ' stale buffer contents.
                        Result = ComPort.GetResult(0)
                        If Result = 0 Then
                            ' The "0" format rounds to a whole number, so a read-back of 12.6
                            ' shows as 13 and is recorded that way in the audit.
                            OuterHeatPBLbl1.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            ' The audit records the label's previous text, the new label text and
                            ' a fixed description of the change.
                            AddAudit.Controller(ControlMain, TempValue, OuterHeatPBLbl1.Text, "Change Outer Heat PB 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            ' The write succeeded but the read-back did not, so the controller may
                            ' hold the new value while the label still shows the old one.
                            MessageBox.Show("Outer Heat PB 1 Error")
                        End If
                    Else
                        ' The write itself failed, so no read-back is tried and no audit entry is
                        ' made.
                        MessageBox.Show("Outer Heat PB 1 Load Error")
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Outer Heat PB 1 Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same write, read-back and audit cycle as the heat band handler, aimed at the cool
    ''' proportional band addresses. It uses timeout messages 276 and 277.
    ''' </summary>
    Private Sub OuterCoolPBBtn1_Click(sender As Object, e As EventArgs) Handles OuterCoolPBBtn1.Click
        Try
            If IsLoaded Then
                Dim Result As Integer
                Dim NewValue As Single
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = OuterCoolPBLbl1.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""

                ' Empty input sends nothing to the controller.
                If Keyboard1.Display1.Text <> "" Then
                    ' With channel 0 the outer cool address is used. With channels above 9 the
                    ' loop selector picks CoolPBAddr2 when it is 0 and CoolPBAddr1 otherwise, and
                    ' RuiOffset is added in both cases.
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        comport.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterCoolPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    Else
                        If SetupInfoTemp.F4ChannelNumber > 9 Then
                            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                                comport.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.CoolPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            Else
                                comport.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.CoolPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            End If
                        Else
                            MessageBox.Show("Outer Cool PB Load Error")
                            Exit Sub
                        End If
                    End If
                    ' The buffer must be loaded before UpdateOnce, or the previous contents of
                    ' slot 0 would be written.
                    ComPort.Float(0, 0) = NewValue
                    ComPort.UpdateOnce(0)
                    Dim Count As Integer = 0
                    ' The wait ends on idle or on reaching TimeoutCount.
                    Do While ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount
                        Count += 1
                        If Count = MainStartup.TimeoutCount Then
                            MessageBox.Show("276-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If Count < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    ' A nonzero result skips the read-back and reports a load error.
                    Result = ComPort.GetResult(0)

                    If Result = 0 Then
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            ' Reads the same register pair just written, so the label reflects the
                            ' controller's stored value.
                            comport.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterCoolPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        Else
                            If SetupInfoTemp.F4ChannelNumber > 9 Then
                                If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                                    comport.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.CoolPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                Else
                                    comport.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.CoolPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                End If
                            End If
                        End If
                        ComPort.UpdateOnce(0)
                        Dim Count11 As Integer = 0
                        Do While ComPort.IsBusy(0) And Count11 < MainStartup.TimeoutCount
                            Count11 += 1
                            If Count11 = MainStartup.TimeoutCount Then
                                MessageBox.Show("277-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If Count11 < MainStartup.TimeoutCount Then ControlMain.CommError = False

                        ' A failed read leaves the label and audit trail untouched.
                        Result = ComPort.GetResult(0)
                        If Result = 0 Then
                            ' Rounded to a whole number for display and audit.
                            OuterCoolPBLbl1.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            AddAudit.Controller(ControlMain, TempValue, OuterCoolPBLbl1.Text, "Change Outer Cool PB 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Outer Cool PB Error")
                        End If
                    Else
                        MessageBox.Show("Outer Cool PB Load Error")
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Outer Cool PB Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Integral counterpart of the band handlers. It writes to OuterIntAddr1, or to IntAddr2 or
    ''' IntAddr1 on channels above 9, reads the value back, and logs it only when both steps
    ''' succeed. Its timeout messages are 278 and 279.
    ''' </summary>
    Private Sub OuterIntBtn1_Click(sender As Object, e As EventArgs) Handles OuterIntBtn1.Click
        Try
            If IsLoaded Then
                Dim Result As Integer
                Dim NewValue As Single
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = OuterIntLbl1.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""

                ' Nothing is written when the keypad display was left empty.
                If Keyboard1.Display1.Text <> "" Then
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        comport.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterIntAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    Else
                        If SetupInfoTemp.F4ChannelNumber > 9 Then
                            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                                comport.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            Else
                                comport.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            End If
                        Else
                            MessageBox.Show("Tune Outer Heat Int 1 Load Error")
                            Exit Sub
                        End If
                    End If
                    ' Loaded into slot 0 after the write request is configured and before it is
                    ' sent.
                    ComPort.Float(0, 0) = NewValue
                    ComPort.UpdateOnce(0)
                    Dim Count As Integer = 0
                    ' Polls without delay, so TimeoutCount limits passes rather than time.
                    ' Reaching the limit shows message 278 and sets CommError.
                    Do While ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount
                        Count += 1
                        If Count = MainStartup.TimeoutCount Then
                            MessageBox.Show("278-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If Count < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    Result = ComPort.GetResult(0)

                    ' A failed write shows the load error and skips the read-back.
                    If Result = 0 Then
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            comport.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterIntAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        Else
                            If SetupInfoTemp.F4ChannelNumber > 9 Then
                                If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                                    comport.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                Else
                                    comport.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                End If
                            End If
                        End If
                        ' Slot 0 now holds the read request, and after completion Float(0, 0)
                        ' carries the controller's value.
                        ComPort.UpdateOnce(0)
                        Dim Count11 As Integer = 0
                        Do While ComPort.IsBusy(0) And Count11 < MainStartup.TimeoutCount
                            Count11 += 1
                            If Count11 = MainStartup.TimeoutCount Then
                                MessageBox.Show("279-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If Count11 < MainStartup.TimeoutCount Then ControlMain.CommError = False

                        Result = ComPort.GetResult(0)

                        ' Only a successful read-back updates the label and writes the audit
                        ' entry.
                        If Result = 0 Then
                            OuterIntLbl1.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            AddAudit.Controller(ControlMain, TempValue, OuterIntLbl1.Text, "Change Outer Heat Int 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune Outer Heat Int 1 Error")
                        End If
                    Else
                        MessageBox.Show("Tune Outer Heat Int 1 Load Error")
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Tune Outer Heat Int 1 Error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Derivative counterpart, wired to the OuterDerBtn1 click despite its name. It writes to
    ''' OuterDerAddr1, or to DerAddr2 or DerAddr1 on channels above 9, then reads back and audits.
    ''' Its timeout messages are 280 and 281.
    ''' </summary>
    Private Sub OuterDerBtn1_Click(sender As Object, e As EventArgs) Handles OuterDerBtn1.Click
        Try
            If IsLoaded Then
                ' Set to 0 here, but GetResult overwrites it before it is ever checked.
                Dim Result As Integer = 0
                Dim NewValue As Single
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = OuterDerLbl1.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""

                ' The empty-display check gates all communication, as in the other handlers.
                If Keyboard1.Display1.Text <> "" Then
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        comport.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterDerAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    Else
                        If SetupInfoTemp.F4ChannelNumber > 9 Then
                            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                                comport.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            Else
                                comport.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            End If
                        Else
                            MessageBox.Show("Outer Heat DER 1 Load Error")
                            Exit Sub
                        End If
                    End If
                    ' Written into the request buffer between configuring the request and sending
                    ' it.
                    ComPort.Float(0, 0) = NewValue
                    ComPort.UpdateOnce(0)
                    Dim Count As Integer = 0
                    ' Ends on idle or on the iteration limit. Only reaching the limit shows
                    ' message 280.
                    Do While ComPort.IsBusy(0) And Count < MainStartup.TimeoutCount
                        Count += 1
                        If Count = MainStartup.TimeoutCount Then
                            MessageBox.Show("280-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    ' The flag is cleared whenever the limit was not reached, including when the
                    ' loop never ran.
                    If Count < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    Result = ComPort.GetResult(0)
                    ' The read-back runs only when the write reported zero.
                    If Result = 0 Then
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            comport.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterDerAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        Else
                            If SetupInfoTemp.F4ChannelNumber > 9 Then
                                If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                                    comport.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                Else
                                    comport.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                End If
                            End If
                        End If
                        ' Reuses slot 0 for the read, replacing the write request just completed.
                        ComPort.UpdateOnce(0)
                        Dim Count11 As Integer = 0
                        Do While ComPort.IsBusy(0) And Count11 < MainStartup.TimeoutCount
                            Count11 += 1
                            If Count11 = MainStartup.TimeoutCount Then
                                MessageBox.Show("281-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If Count11 < MainStartup.TimeoutCount Then ControlMain.CommError = False

                        Result = ComPort.GetResult(0)
                        ' A nonzero read result leaves the label showing its previous value and
                        ' adds no audit entry.
                        If Result = 0 Then
                            ' Whole-number formatting, so fractional derivative values are rounded
                            ' on screen and in the audit.
                            OuterDerLbl1.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            AddAudit.Controller(ControlMain, TempValue, OuterDerLbl1.Text, "Change Outer Heat Derivative 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Outer Heat DER 1 Error")
                        End If
                    Else
                        ' Shown when the write fails; the controller's value and the label are
                        ' then left unconfirmed and unchanged respectively.
                        MessageBox.Show("Outer Heat DER 1 Load Error")
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Outer Heat DER 1 Error: " & ex.Message)
        End Try
    End Sub

End Class
