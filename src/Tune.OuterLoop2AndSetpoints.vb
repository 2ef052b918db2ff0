Partial Public Class Tune
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes Setpoint 1 as a 32-bit float over two holding registers and reads the same two
    ''' registers back. Only then does it update SetpointLbl1 and the audit trail.
    ''' </summary>
    Private Sub SetpointBtn1_Click(sender As Object, e As EventArgs) Handles SetpointBtn1.Click
        ' Any exception from the keypad, the Modbus control or the audit call ends the handler
        ' and shows its message. The label keeps its old text unless the exception came after it was
        ' set.
        Try
            If IsLoaded Then
                Dim SetpointVal As Single
                ' Receives this form's title and every form and settings reference before the
                ' keypad opens; all six handlers make the same call.
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' Clearing the display first means that if the operator closes the keypad without
                ' typing, the text is empty, and the check below treats that as cancel.
                Keyboard1.Display1.Text = ""
                ' ShowDialog blocks until the keypad closes, so the entry below is read only after
                ' the operator is done.
                Keyboard1.ShowDialog()
                ' Captured before any write, so the audit gets the text shown before the change,
                ' such as "70.0" followed by the unit suffix.
                TempValue = SetpointLbl1.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, SetpointVal) Then Keyboard1.Display1.Text = ""
                ' Any numeric entry goes on to the write. An empty one skips all Modbus traffic
                ' and leaves both the label and the audit untouched.
                If Keyboard1.Display1.Text <> "" Then
                    ' Sets up slot 0 for a write of two registers starting at SetPoint1Addr on the
                    ' controller at NetworkAddr. Two 16-bit registers together hold one 32-bit
                    ' Single. Nothing is sent until UpdateOnce.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint1Addr, 2, MainStartup.UpdateRate0)
                    ' The typed value goes into element 0 of slot 0, which covers the two
                    ' registers set up above.
                    ComPort.Float(0, 0) = SetpointVal
                    ' Sends the prepared write once; completion is detected by polling IsBusy in
                    ' the loop below.
                    ComPort.UpdateOnce(0)

                    ' The wait counts loop passes, not time, so how long TimeoutCount lasts
                    ' depends on how quickly IsBusy returns.
                    Dim Timeout As Integer = 0
                    ' The loop ends when the port is no longer busy or the pass count reaches
                    ' TimeoutCount, whatever CommError held before the write.
                    Do While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount
                        Timeout = Timeout + 1
                        ' With a TimeoutCount of 3 and the port still busy, the passes count 1, 2,
                        ' 3. On the third, the message is shown and CommError is set, and the
                        ' pass count ends the loop.
                        If Timeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("282-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    ' Any exit short of the limit clears CommError. For example, if the port stops
                    ' being busy after 2 of 3 passes, Timeout is 2 and the flag goes False.
                    If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    ' A result of zero is taken as a successful write. Any other result skips the
                    ' readback and shows the Load Error message.
                    If ComPort.GetResult(0) = 0 Then
                        ' The same slot is set up again as a read of the same two registers, so
                        ' the displayed value comes from the controller rather than from the typed
                        ' number.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint1Addr, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)

                        ' Reset so the readback gets its own full count of passes; its timeout
                        ' message carries 283 instead of 282.
                        Timeout = 0
                        Do While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount
                            Timeout = Timeout + 1
                            If Timeout = MainStartup.TimeoutCount Then
                                MessageBox.Show("283-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False

                        ' Only a successful read updates the label and writes the audit entry. If
                        ' the readback fails, nothing is logged even though the write returned 0.
                        If ComPort.GetResult(0) = 0 Then
                            ' Formats to one decimal and appends Unit1; a readback of 72.46 shows
                            ' as "72.5" followed by the unit text.
                            SetpointLbl1.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit1
                            ' Pairs the text saved in TempValue with the new label text, so both
                            ' sides of the entry appear as they were displayed, suffix included.
                            AddAudit.Controller(ControlMain, TempValue, SetpointLbl1.Text, "Change Setpoint 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            ' Reached when the write returned 0 but the readback did not, so the
                            ' label still shows the value from before the write.
                            MessageBox.Show("Setpoint 1 Error")
                        End If
                    Else
                        ' Reached when the write result was not zero; no readback is attempted and
                        ' the label is unchanged.
                        MessageBox.Show("Setpoint 1 Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same write, readback and audit sequence as SetpointBtn1_Click, aimed at OuterHeatPBAddr2,
    ''' with wait-loop messages 284 and 285.
    ''' </summary>
    Private Sub OuterHeatPBBtn2_Click(sender As Object, e As EventArgs) Handles OuterHeatPBBtn2.Click
        Try
            If IsLoaded Then
                Dim NumVal As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = OuterHeatPBLbl2.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NumVal) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    ' Outer-loop addresses are shifted by RuiOffset, while the setpoint addresses
                    ' are used as they are. With an address of 100 and an offset of 20, the write
                    ' covers registers 120 and 121.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterHeatPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = NumVal
                    ComPort.UpdateOnce(0)
                    Dim Timeout As Integer = 0
                    Do While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount
                        Timeout = Timeout + 1
                        If Timeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("284-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    If ComPort.GetResult(0) = 0 Then
                        ' Uses the same address-plus-offset sum as the write, so the confirmation
                        ' reads the registers that were just written.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterHeatPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Timeout = 0
                        Do While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount
                            Timeout = Timeout + 1
                            If Timeout = MainStartup.TimeoutCount Then
                                MessageBox.Show("285-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' Shown with one decimal and the Unit2 suffix, unlike the other
                            ' outer-loop labels, which carry no suffix.
                            OuterHeatPBLbl2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit2
                            AddAudit.Controller(ControlMain, TempValue, OuterHeatPBLbl2.Text, "Change Outer Heat PB 2", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Outer Heat PB 2 Error")
                        End If
                    Else
                        MessageBox.Show("Outer Heat PB Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence for OuterCoolPBAddr2, also shifted by RuiOffset, with wait-loop messages 286
    ''' and 287.
    ''' </summary>
    Private Sub OuterCoolPBBtn2_Click(sender As Object, e As EventArgs) Handles OuterCoolPBBtn2.Click
        Try
            If IsLoaded Then
                Dim NumVal As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = OuterCoolLbl2.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NumVal) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterCoolPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = NumVal
                    ComPort.UpdateOnce(0)
                    Dim Timeout As Integer = 0
                    Do While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount
                        Timeout = Timeout + 1
                        If Timeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("286-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False
                    ' As above, a nonzero write result skips the readback and ends at the Load
                    ' Error message.
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterCoolPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Timeout = 0
                        Do While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount
                            Timeout = Timeout + 1
                            If Timeout = MainStartup.TimeoutCount Then
                                MessageBox.Show("287-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' Whole-number format with no unit suffix, so a readback of 12.7 shows
                            ' as "13"; only the display drops the fraction, and the controller
                            ' keeps the full value.
                            OuterCoolLbl2.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            AddAudit.Controller(ControlMain, TempValue, OuterCoolLbl2.Text, "Change Outer Cool PB 2", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Outer Cool PB 1 Error")
                        End If
                    Else
                        MessageBox.Show("Ouer Cool PB 1 Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence for OuterIntAddr2 plus RuiOffset, with wait-loop messages 288 and 289.
    ''' </summary>
    Private Sub OuterIntBtn2_Click(sender As Object, e As EventArgs) Handles OuterIntBtn2.Click
        Try
            If IsLoaded Then
                Dim NumVal As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = OuterIntLbl2.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NumVal) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    ' Offset rule as in the heat band handler; the readback below repeats the same
                    ' sum.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterIntAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = NumVal
                    ComPort.UpdateOnce(0)

                    Dim Timeout As Integer = 0
                    Do While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount
                        Timeout = Timeout + 1
                        If Timeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("288-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterIntAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Timeout = 0
                        Do While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount
                            Timeout = Timeout + 1
                            If Timeout = MainStartup.TimeoutCount Then
                                MessageBox.Show("289-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' Whole-number display with no suffix, the same format as the cool
                            ' band label.
                            OuterIntLbl2.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            AddAudit.Controller(ControlMain, TempValue, OuterIntLbl2.Text, "Change Outer Integral 2", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Outer Integral 2 Error")
                        End If
                    Else
                        MessageBox.Show("Outer Integral 2 Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence for OuterDerAddr2 plus RuiOffset, with wait-loop messages 290 and 291.
    ''' </summary>
    Private Sub OuterDerBtn2_Click(sender As Object, e As EventArgs) Handles OuterDerBtn2.Click
        Try
            If IsLoaded Then
                Dim NumVal As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = OuterDerLbl2.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NumVal) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterDerAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = NumVal
                    ComPort.UpdateOnce(0)

                    Dim Timeout As Integer = 0
                    Do While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount
                        Timeout = Timeout + 1
                        If Timeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("290-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.OuterDerAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Timeout = 0
                        Do While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount
                            Timeout = Timeout + 1
                            If Timeout = MainStartup.TimeoutCount Then
                                MessageBox.Show("291-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' Whole-number display with no suffix; a readback of 4.6 shows as "5".
                            OuterDerLbl2.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            AddAudit.Controller(ControlMain, TempValue, OuterDerLbl2.Text, "Change Outer Derivative 2", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Outer DER 2 Error")
                        End If
                    Else
                        MessageBox.Show("Outer DER 2 Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes Setpoint 2 at SetPoint2Addr without RuiOffset, with wait-loop messages 292 and 293.
    ''' Only the choice of unit suffix differs from Setpoint 1.
    ''' </summary>
    Private Sub SetpointBtn2_Click(sender As Object, e As EventArgs) Handles SetpointBtn2.Click
        Try
            If IsLoaded Then
                Dim SetpointVal As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = SetpointLbl2.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, SetpointVal) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    ' As for Setpoint 1, the address is used without RuiOffset, and the readback
                    ' below uses the same address.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint2Addr, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = SetpointVal
                    ComPort.UpdateOnce(0)

                    Dim Timeout As Integer = 0
                    Do While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount
                        Timeout = Timeout + 1
                        If Timeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("292-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.SetPoint2Addr, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)

                        Timeout = 0
                        Do While ComPort.IsBusy(0) And Timeout < MainStartup.TimeoutCount
                            Timeout = Timeout + 1
                            If Timeout = MainStartup.TimeoutCount Then
                                MessageBox.Show("293-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If Timeout < MainStartup.TimeoutCount Then ControlMain.CommError = False

                        If ComPort.GetResult(0) = 0 Then
                            ' Cascade1Used picks the suffix: Unit2 when False, Unit3 when True.
                            ' SetPoint2Addr is written and read either way.
                            If ControlMain.Cascade1Used = False Then
                                SetpointLbl2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit2
                            Else
                                SetpointLbl2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0)) & SetupInfoTemp.Unit3
                            End If
                            ' TempValue keeps whatever suffix was on the label before the change,
                            ' so the old and new sides of the entry each show their own displayed
                            ' unit.
                            AddAudit.Controller(ControlMain, TempValue, SetpointLbl2.Text, "Change Setpoint 2", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Setpoint 2 Error")
                        End If
                    Else
                        MessageBox.Show("Setpoint 2 Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
