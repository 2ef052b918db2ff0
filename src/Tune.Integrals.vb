Imports AxMBAXPLib

Partial Public Class Tune
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the cooling proportional band 4 register pair, reads it back, shows the read-back
    ''' rounded to a whole number, and records the old and new text in the audit. The integral
    ''' handlers below follow the same sequence with other addresses, labels and audit text.
    ''' </summary>
    Private Sub CoolPBBtn4_Click(sender As System.Object, e As System.EventArgs) Handles CoolPBBtn4.Click
        ' Any exception in the sequence ends the handler and shows its message. Steps already done,
        ' such as a completed write or an updated label, stay as they are.
        Try
            If IsLoaded Then
                Dim value As Single

                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' Clearing the display before showing the keypad makes an empty display afterwards
                ' mean nothing was entered, which the test below uses to skip the write.
                Keyboard1.Display1.Text = ""
                ' ShowDialog blocks until the keypad closes, so the code below sees only the
                ' operator's final entry.
                Keyboard1.ShowDialog()
                TempValue = Me.CoolPBLbl4.Text
                ' The parsed Single is what gets sent. Text that does not parse is cleared, so
                ' only a number passes the emptiness test.
                If Not Single.TryParse(Keyboard1.Display1.Text, value) Then Keyboard1.Display1.Text = ""

                If Not Keyboard1.Display1.Text = "" Then
                    ' A Single is 32 bits and Modbus holding registers are 16 bits, so the value
                    ' spans two registers starting at CoolPBAddr4. Both are written to NetworkAddr
                    ' in one preset request.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.CoolPBAddr4, 2, MainStartup.UpdateRate0)
                    ' The value is stored in the float data of request 0 after the request is
                    ' configured. UpdateOnce then starts the exchange.
                    ComPort.Float(0, 0) = value
                    ComPort.UpdateOnce(0)
                    Dim count As Integer = 0
                    ' The loop ends on the first pass where the control is no longer busy or the
                    ' counter reaches TimeoutCount, whatever CommError held before the write.
                    ' Passes follow each other with no wait in between.
                    While ComPort.IsBusy(0) And count < MainStartup.TimeoutCount
                        count = count + 1
                        ' For example, if TimeoutCount were 500 and the control stayed busy, pass
                        ' 500 warns the operator and sets CommError, and the count ends the loop.
                        If count = MainStartup.TimeoutCount Then
                            MessageBox.Show("231-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    ' A reply seen at pass 37 leaves count at 37, below the limit, so the flag is
                    ' cleared. After a timeout, count equals the limit and the flag stays set.
                    If count < MainStartup.TimeoutCount Then ControlMain.CommError = False
                    ' A GetResult of 0 counts as success. Only then is the same register pair read
                    ' back, so the label reflects what the controller holds rather than what was
                    ' typed.
                    If ComPort.GetResult(0) = 0 Then
                        ' The read uses the same address and register count as the write. Keep the
                        ' two in step when changing either one.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.CoolPBAddr4, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim count1 As Integer = 0
                        ' Same polling and timeout rule as the write, with its own counter and
                        ' message number.
                        While ComPort.IsBusy(0) And count1 < MainStartup.TimeoutCount
                            count1 = count1 + 1
                            If count1 = MainStartup.TimeoutCount Then
                                MessageBox.Show("232-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If count1 < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' "{0:0}" rounds to a whole number for display; for example, a
                            ' read-back of 12.6 shows as 13. That rounded text is what the audit
                            ' records as the new value.
                            CoolPBLbl4.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            ' The audit is written only after a successful read-back, so a failed
                            ' or timed-out exchange leaves no audit entry.
                            AddAudit.Controller(ControlMain, TempValue, Me.CoolPBLbl4.Text, "Change Cool PB 4", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            ' Reached when the write succeeded but the read-back did not. The
                            ' label keeps its old text and no audit entry is made.
                            MessageBox.Show("Tune PB Cool Error")
                        End If
                    Else
                        ' Reached when the write itself did not succeed, so no read is attempted.
                        MessageBox.Show("Tune PB Load Cool Error")
                    End If
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Heat integral 1 uses the same write, read-back, display and audit sequence, except that the
    ''' register address depends on the channel setup.
    ''' </summary>
    Private Sub IntBtn1_Click(sender As System.Object, e As System.EventArgs) Handles IntBtn1.Click
        Try
            If IsLoaded Then
                Dim value As Single
                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                ' Captured before the write, so the audit gets the label text as it was when the
                ' button was pressed.
                TempValue = Me.IntLbl1.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, value) Then Keyboard1.Display1.Text = ""

                If Not Keyboard1.Display1.Text = "" Then
                    ' With F4ChannelNumber 0, the address is IntAddr1 plus RuiOffset. For example,
                    ' IntAddr1 100 and RuiOffset 8 would write registers 108 and 109.
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                        ' For channel numbers above 9, ZoneLoopComboBox1 picks the loop: 0 keeps
                        ' IntAddr1, and any other value uses IntAddr2. Both are shifted by
                        ' RuiOffset.
                        If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        Else
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        End If
                    Else
                        MessageBox.Show("Tune INT Load Error")
                        Exit Sub
                    End If

                    ' The float and UpdateOnce act on whichever request index 0 was configured
                    ' with just above.
                    ComPort.Float(0, 0) = value
                    ComPort.UpdateOnce(0)
                    Dim count As Integer = 0
                    While ComPort.IsBusy(0) And count < MainStartup.TimeoutCount
                        count = count + 1
                        If count = MainStartup.TimeoutCount Then
                            MessageBox.Show("233-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If count < MainStartup.TimeoutCount Then ControlMain.CommError = False
                    If ComPort.GetResult(0) = 0 Then
                        ' The read-back repeats the same address choice so it reads the pair just
                        ' written. Any change to one selection must be mirrored in the other.
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            Else
                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            End If
                        End If
                        ComPort.UpdateOnce(0)
                        Dim count1 As Integer = 0
                        While ComPort.IsBusy(0) And count1 < MainStartup.TimeoutCount
                            count1 = count1 + 1
                            If count1 = MainStartup.TimeoutCount Then
                                MessageBox.Show("234-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If count1 < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' Shows the rounded read-back and audits it as heat integral 1, with
                            ' TempValue as the old value.
                            IntLbl1.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            AddAudit.Controller(ControlMain, TempValue, Me.IntLbl1.Text, "Change Heat Integral 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune INT Error")
                        End If
                    Else
                        MessageBox.Show("Tune INT Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Heat integral 2 uses the fixed address IntAddr2 plus RuiOffset. This is the same pair the
    ''' integral 1 handler writes when the channel number is above 9 and ZoneLoopComboBox1 is
    ''' nonzero.
    ''' </summary>
    Private Sub IntBtn2_Click(sender As System.Object, e As System.EventArgs) Handles IntBtn2.Click
        Try
            If IsLoaded Then
                Dim value As Single
                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = Me.IntLbl2.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, value) Then Keyboard1.Display1.Text = ""

                If Not Keyboard1.Display1.Text = "" Then
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = value
                    ComPort.UpdateOnce(0)
                    Dim count As Integer = 0
                    While ComPort.IsBusy(0) And count < MainStartup.TimeoutCount
                        count = count + 1
                        If count = MainStartup.TimeoutCount Then
                            MessageBox.Show("235-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If count < MainStartup.TimeoutCount Then ControlMain.CommError = False
                    If ComPort.GetResult(0) = 0 Then
                        ' Reads back the same offset address that was just written.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim count1 As Integer = 0
                        While ComPort.IsBusy(0) And count1 < MainStartup.TimeoutCount
                            count1 = count1 + 1
                            If count1 = MainStartup.TimeoutCount Then
                                MessageBox.Show("236-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If count1 < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' The label changes only after both exchanges return a result of 0.
                            IntLbl2.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            AddAudit.Controller(ControlMain, TempValue, Me.IntLbl2.Text, "Change Heat Integral 2", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune INT Error")
                        End If
                    Else
                        MessageBox.Show("Tune INT Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Heat integral 3 follows the same sequence, but IntAddr3 is used as is, with no RuiOffset
    ''' added, unlike integrals 1 and 2.
    ''' </summary>
    Private Sub IntBtn3_Click(sender As System.Object, e As System.EventArgs) Handles IntBtn3.Click
        Try
            If IsLoaded Then
                Dim value As Single
                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = Me.IntLbl3.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, value) Then Keyboard1.Display1.Text = ""

                If Not Keyboard1.Display1.Text = "" Then

                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr3, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = value
                    ComPort.UpdateOnce(0)
                    Dim count As Integer = 0
                    While ComPort.IsBusy(0) And count < MainStartup.TimeoutCount
                        count = count + 1
                        If count = MainStartup.TimeoutCount Then
                            MessageBox.Show("237-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If count < MainStartup.TimeoutCount Then ControlMain.CommError = False
                    If ComPort.GetResult(0) = 0 Then
                        ' The read-back also uses IntAddr3 without an offset, matching the write.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr3, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim count1 As Integer = 0
                        While ComPort.IsBusy(0) And count1 < MainStartup.TimeoutCount
                            count1 = count1 + 1
                            If count1 = MainStartup.TimeoutCount Then
                                MessageBox.Show("238-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If count1 < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' Displays and audits the rounded read-back as heat integral 3.
                            IntLbl3.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            AddAudit.Controller(ControlMain, TempValue, Me.IntLbl3.Text, "Change Heat Integral 3", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune INT Error")
                        End If
                    Else
                        MessageBox.Show("Tune INT Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Heat integral 4 follows the same sequence with IntAddr4, again without RuiOffset.
    ''' </summary>
    Private Sub IntBtn4_Click(sender As System.Object, e As System.EventArgs) Handles IntBtn4.Click
        Try
            If IsLoaded Then
                Dim value As Single
                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = Me.IntLbl4.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, value) Then Keyboard1.Display1.Text = ""

                If Not Keyboard1.Display1.Text = "" Then


                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr4, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = value
                    ComPort.UpdateOnce(0)
                    Dim count As Integer = 0
                    While ComPort.IsBusy(0) And count < MainStartup.TimeoutCount
                        count = count + 1
                        If count = MainStartup.TimeoutCount Then
                            MessageBox.Show("239-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If count < MainStartup.TimeoutCount Then ControlMain.CommError = False
                    If ComPort.GetResult(0) = 0 Then
                        ' The read address matches the write, so the label shows the stored value
                        ' rather than the typed one.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.IntAddr4, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim count1 As Integer = 0
                        While ComPort.IsBusy(0) And count1 < MainStartup.TimeoutCount
                            count1 = count1 + 1
                            If count1 = MainStartup.TimeoutCount Then
                                MessageBox.Show("240-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        ' As in the other handlers, the flag is cleared unless the read-back loop
                        ' reached the timeout limit.
                        If count1 < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' Displays and audits the rounded read-back as heat integral 4.
                            IntLbl4.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            AddAudit.Controller(ControlMain, TempValue, Me.IntLbl4.Text, "Change Heat Integral 4", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune INT Error")
                        End If
                    Else
                        MessageBox.Show("Tune INT Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


End Class
