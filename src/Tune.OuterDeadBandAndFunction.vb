Partial Public Class Tune
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the keypad value as one float to a dead band register pair and waits for the write.
    ''' It then reads the same pair back, and only if both steps succeed does it show the read-back
    ''' value and log an audit entry. Channel 0 targets OuterDeadBandAddr1. Channels above 9 target
    ''' DeadBandAddr2 in zone mode and DeadBandAddr1 otherwise. Channels 1 to 9 have no address
    ''' here: the load error is shown and nothing is sent.
    ''' </summary>
    Private Sub OuterDBBtn1_Click(sender As System.Object, e As System.EventArgs) Handles OuterDBBtn1.Click
        Try
            If IsLoaded Then
                Dim getvalue As Single
                Dim result As Short
                ' The form and all of its fields are passed to SelectForm.Used before any of them
                ' is read below.
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' Clearing the display first means that an empty display after the dialog closes
                ' shows nothing was typed, and the write is skipped.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = OuterDBLbl1.Text
                ' Text that does not parse is cleared, so it is treated like an empty entry and
                ' nothing is written.
                If Not Single.TryParse(Keyboard1.Display1.Text, getvalue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        ' The count of 2 registers holds one 32-bit float.
                        ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.OuterDeadBandAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                        If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then 'zone mode
                            ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.DeadBandAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        Else
                            ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.DeadBandAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        End If
                    Else
                        MessageBox.Show("Outer DB 1 Load Error")
                        Exit Sub
                    End If
                    ' The value goes into slot 0 only after the slot is configured for the write,
                    ' and UpdateOnce then sends that single transaction.
                    ComPort.Float(0, 0) = getvalue
                    ComPort.UpdateOnce(0)
                    Dim counter As Integer = 0
                    ' Busy-waits by counting loop passes, not time. It stops when the control goes
                    ' idle or when the count reaches MainStartup.TimeoutCount.
                    Do While ComPort.IsBusy(0) And counter < MainStartup.TimeoutCount
                        counter += 1
                        ' The message appears only on the pass that reaches the limit. With
                        ' TimeoutCount 3, passes 1 and 2 stay silent and pass 3 shows the message
                        ' and sets CommError.
                        If counter = MainStartup.TimeoutCount Then
                            MessageBox.Show("306-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    ' Only a wait that ended below the limit clears the flag.
                    If counter < MainStartup.TimeoutCount Then ControlMain.CommError = False
                    ' A result of 0 is treated as success. Any other code skips the read-back and
                    ' shows the load error instead.
                    result = ComPort.GetResult(0)
                    If result = 0 Then
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            ' Reads back the same address the write used, so the label shows what
                            ' the controller stored rather than what was typed.
                            ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.OuterDeadBandAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then 'zone mode
                                ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.DeadBandAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            Else
                                ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.DeadBandAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            End If
                        End If
                        ' Uses the same single transaction and pass-counting wait as the write,
                        ' with error code 307.
                        ComPort.UpdateOnce(0)
                        counter = 0
                        Do While ComPort.IsBusy(0) And counter < MainStartup.TimeoutCount
                            counter += 1
                            If counter = MainStartup.TimeoutCount Then
                                MessageBox.Show("307-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If counter < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        result = ComPort.GetResult(0)
                        If result = 0 Then
                            ' The {0:0} format rounds to a whole number, so 12.6 shows as 13. This
                            ' rounded text is what the audit entry records.
                            OuterDBLbl1.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            ' The audit entry is added only after a successful read-back, pairing
                            ' the label text from before the change with the new text.
                            AddAudit.Controller(ControlMain, TempValue, OuterDBLbl1.Text, "Change Outer Dead Band 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Outer DB 1 Error")
                        End If
                    Else
                        MessageBox.Show("Outer DB 1 Load Error")
                    End If
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show("Outer DB 1 Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same write, wait, read-back and audit sequence as OuterDBBtn1_Click, but always
    ''' targets OuterDeadBandAddr2 whatever the channel number. Its timeouts report codes 308 and
    ''' 309.
    ''' </summary>
    Private Sub OuterDBBtn2_Click(sender As System.Object, e As System.EventArgs) Handles OuterDBBtn2.Click
        Try
            If IsLoaded Then
                Dim getvalue As Single
                Dim result As Short
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = OuterDBLbl2.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, getvalue) Then Keyboard1.Display1.Text = ""
                ' An empty display after the keypad closes skips everything below, leaving the
                ' label and the controller unchanged.
                If Keyboard1.Display1.Text <> "" Then
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.OuterDeadBandAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = getvalue
                    ComPort.UpdateOnce(0)
                    Dim counter As Integer = 0
                    Do While ComPort.IsBusy(0) And counter < MainStartup.TimeoutCount
                        counter += 1
                        If counter = MainStartup.TimeoutCount Then
                            MessageBox.Show("308-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If counter < MainStartup.TimeoutCount Then ControlMain.CommError = False
                    result = ComPort.GetResult(0)
                    If result = 0 Then
                        ' The read-back only runs when the write result was 0, and it reads the
                        ' same two registers that were just written.
                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.OuterDeadBandAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        counter = 0
                        Do While ComPort.IsBusy(0) And counter < MainStartup.TimeoutCount
                            counter += 1
                            If counter = MainStartup.TimeoutCount Then
                                MessageBox.Show("309-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If counter < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        result = ComPort.GetResult(0)
                        If result = 0 Then
                            ' Shown rounded to a whole number, the same as Outer Dead Band 1.
                            OuterDBLbl2.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            AddAudit.Controller(ControlMain, TempValue, OuterDBLbl2.Text, "Change Outer DB 2", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Outer DB 2 Error")
                        End If
                    Else
                        MessageBox.Show("Outer DB 2 Load Error")
                    End If
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show("Outer DB 2 Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one register whose value comes from the channel number and the selected index.
    ''' Channel 0 maps index 0 to 75 and index 1 to 1807. Channels above 9 map them to 1371 and
    ''' 1372. Any other channel or index leaves selected at 0, and 0 is written.
    ''' </summary>
    Private Sub FunctionCmboBx1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles FunctionCmboBx1.SelectedIndexChanged
        Try
            If IsLoaded Then
                Dim selected As Short
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                selected = 0
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    If FunctionCmboBx1.SelectedIndex = 0 Then selected = 75
                    If FunctionCmboBx1.SelectedIndex = 1 Then selected = 1807
                ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                    If FunctionCmboBx1.SelectedIndex = 0 Then selected = 1371
                    If FunctionCmboBx1.SelectedIndex = 1 Then selected = 1372
                End If
                ' The write is only started here. Unlike the dead band handlers, there is no busy
                ' wait, result check, read-back or audit, and any exception raised by the control
                ' is shown in a message by this inner block.
                Try
                    ComPort.PresetSingleRegister(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.CascadeFunctionAddr1 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                    ' The register value is set after PresetSingleRegister configures slot 0, and
                    ' UpdateOnce then sends it.
                    ComPort.Register(0, 0) = selected
                    ComPort.UpdateOnce(0)
                Catch ex As System.Exception
                    MessageBox.Show("Cascade Function 1 Error: " & ex.Message)
                End Try
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the 75 and 1807 pair for every channel number and writes to CascadeFunctionAddr2.
    ''' </summary>
    Private Sub FunctionCmboBx2_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles FunctionCmboBx2.SelectedIndexChanged
        Try
            If IsLoaded Then
                Dim selected As Short
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                selected = 0
                ' Any index other than 0 or 1, including -1 when nothing is selected, leaves
                ' selected at 0.
                If FunctionCmboBx2.SelectedIndex = 0 Then selected = 75
                If FunctionCmboBx2.SelectedIndex = 1 Then selected = 1807
                Try
                    ' When no setup info is present, the write is skipped and the controller is
                    ' left unchanged.
                    If SetupInfoTemp IsNot Nothing Then
                        ComPort.PresetSingleRegister(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.CascadeFunctionAddr2 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                        ComPort.Register(0, 0) = selected
                        ' As with the first function box, the transaction is sent without waiting
                        ' for it or checking its result.
                        ComPort.UpdateOnce(0)
                    End If
                Catch ex As System.Exception
                    MessageBox.Show("Cascade Function 2 Error: " & ex.Message)
                End Try
            End If
        Catch ex As System.Exception
        End Try
    End Sub

End Class
