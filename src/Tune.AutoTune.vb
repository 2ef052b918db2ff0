Partial Public Class Tune
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads a number from the keypad dialog and writes it as a float to loop 4's autotune setpoint
    ''' registers. If the write succeeds, it reads the same registers back, shows the value in
    ''' AutoTuneLbl4 and logs the change. Any exception is caught and shown in a message, and the
    ''' label keeps its old text.
    ''' </summary>
    Private Sub AutoSPBtn4_Click(sender As System.Object, e As System.EventArgs) Handles AutoSPBtn4.Click
        Try

            If IsLoaded = True Then
                Dim NewValue As Single
                ' Called before any Modbus work, with the form's title, the form itself and every
                ' shared object.
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' The display is cleared before the dialog opens. An empty display after the
                ' dialog closes can then only mean that nothing was entered.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                ' The old text is captured before the read-back overwrites the label.
                TempValue = Me.AutoTuneLbl4.Text
                ' Text that does not parse, such as "abc", is cleared, so nothing is sent.
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""


                ' An empty entry, or one cleared above, skips the write.
                If Keyboard1.Display1.Text <> "" Then
                    ' Two registers starting at AutoSPAddr4 are requested, because the
                    ' single-precision value set just below fills both 16-bit registers.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.AutoSPAddr4, 2, MainStartup.UpdateRate0)
                    ComPort.set_Float(0, 0, NewValue)
                    ComPort.UpdateOnce(0)
                    Dim z As Integer = 0
                    ' The loop is a busy-wait counted in passes, not in time. It stops when the
                    ' port is idle or after TimeoutCount passes, whatever CommError held before.
                    ' On the last pass it shows the numbered error and sets CommError.
                    Do While ComPort.IsBusy(0) = True And z < MainStartup.TimeoutCount
                        z = z + 1
                        If z = MainStartup.TimeoutCount Then
                            MessageBox.Show("264-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    ' Any exit before the limit clears CommError.
                    If z < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If
                    ' A nonzero result stops the sequence here. No read-back takes place and no
                    ' audit entry is written.
                    If ComPort.GetResult(0) <> 0 Then
                        MessageBox.Show("Tune Auto Tune SP Load Error")
                    Else
                        ' Slot 0 is reused for the read only after the write's result has been
                        ' checked. Reading the same two registers shows what the controller
                        ' actually stored, not what was typed.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.AutoSPAddr4, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim x As Integer = 0
                        ' The same bounded wait as for the write, with its own error number.
                        Do While ComPort.IsBusy(0) = True And x < MainStartup.TimeoutCount
                            x = x + 1
                            If x = MainStartup.TimeoutCount Then
                                MessageBox.Show("265-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If x < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(0) <> 0 Then
                            MessageBox.Show("Tune Auto Tune SP Error")
                        Else
                            ' The value is shown rounded with no decimals, so a read-back of 250.6
                            ' appears as "251" and that rounded text is what gets audited.
                            Me.AutoTuneLbl4.Text = String.Format("{0:0}", ComPort.get_Float(0, 0))
                            ' The audit records the label text from before and after the edit, not
                            ' the raw keypad entry.
                            AddAudit.Controller(ControlMain, TempValue, Me.AutoTuneLbl4.Text, "Change Auto Tune SP 4", SetupInfoTemp, DataLogSettingsTemp)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Toggles autotuning on loop 1 and uses the button's own caption as the only record of state.
    ''' A caption containing "Start" becomes "Cancel Autotune", 106 is written and "Start Autotune
    ''' 1" is audited. Any other caption becomes "Start Autotune", 59 is written and "Cancel Autotune
    ''' 1" is audited.
    ''' </summary>
    Private Sub StartBtn1_Click_1(sender As System.Object, e As System.EventArgs) Handles StartBtn1.Click
        Try
            If IsLoaded = True Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' Loops 1 and 2 add RuiOffset to the base address. Loops 3 and 4 use their address
                ' unchanged.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.AutotuneAddr1 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0) 'holding reg
                ' Contains is case-sensitive, so only a caption with "Start" in exactly this form
                ' takes the first branch.
                If (StartBtn1.Text.Contains("Start")) Then
                    StartBtn1.Text = "Cancel Autotune"
                    ' The caption and the audit entry are both updated before the request is sent,
                    ' so they change even when the write later fails.
                    ComPort.set_Register(0, 0, 106)
                    AddAudit.Controller(ControlMain, "NA", "NA", "Start Autotune 1", SetupInfoTemp, DataLogSettingsTemp)
                Else
                    StartBtn1.Text = "Start Autotune"
                    ComPort.set_Register(0, 0, 59)
                    AddAudit.Controller(ControlMain, "NA", "NA", "Cancel Autotune 1", SetupInfoTemp, DataLogSettingsTemp)
                End If

                ' The request is sent only after the register value has been set.
                ComPort.UpdateOnce(0)
                Dim D As Integer = 0
                ' The same bounded wait described for the setpoint write. Its error number, 266,
                ' identifies this handler.
                Do While ComPort.IsBusy(0) = True And D < MainStartup.TimeoutCount
                    D = D + 1
                    If D = MainStartup.TimeoutCount Then
                        MessageBox.Show("266-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                If D < MainStartup.TimeoutCount Then
                    ControlMain.CommError = False
                End If
                ' On failure a message is shown, but the caption is not put back. The next click
                ' therefore takes the other branch.
                If ComPort.GetResult(0) <> 0 Then
                    MessageBox.Show("Start/Cancel Tune Error")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Behaves the same as loop 1, using AutotuneAddr2 plus RuiOffset and error number 267.
    ''' </summary>
    Private Sub StartBtn2_Click(sender As System.Object, e As System.EventArgs) Handles StartBtn2.Click
        Try
            If IsLoaded = True Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' The offset is added here just as for loop 1.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.AutotuneAddr2 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0) 'holding reg
                If (StartBtn2.Text.Contains("Start")) Then
                    StartBtn2.Text = "Cancel Autotune"
                    ComPort.set_Register(0, 0, 106)
                    AddAudit.Controller(ControlMain, "NA", "NA", "Start Autotune 2", SetupInfoTemp, DataLogSettingsTemp)
                Else
                    StartBtn2.Text = "Start Autotune"
                    ComPort.set_Register(0, 0, 59)
                    AddAudit.Controller(ControlMain, "NA", "NA", "Cancel Autotune 2", SetupInfoTemp, DataLogSettingsTemp)
                End If

                ComPort.UpdateOnce(0)
                Dim D As Integer = 0
                Do While ComPort.IsBusy(0) = True And D < MainStartup.TimeoutCount
                    D = D + 1
                    If D = MainStartup.TimeoutCount Then
                        MessageBox.Show("267-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                If D < MainStartup.TimeoutCount Then
                    ControlMain.CommError = False
                End If
                If ComPort.GetResult(0) <> 0 Then
                    MessageBox.Show("Start/Cancel Tune Error")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Behaves the same as loops 1 and 2, except that AutotuneAddr3 is written without RuiOffset.
    ''' Its error number is 268.
    ''' </summary>
    Private Sub StartBtn3_Click(sender As System.Object, e As System.EventArgs) Handles StartBtn3.Click
        Try
            If IsLoaded = True Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.AutotuneAddr3, MainStartup.UpdateRate0) 'holding reg
                If (StartBtn3.Text.Contains("Start")) Then
                    StartBtn3.Text = "Cancel Autotune"
                    ComPort.set_Register(0, 0, 106)
                    AddAudit.Controller(ControlMain, "NA", "NA", "Start Autotune 3", SetupInfoTemp, DataLogSettingsTemp)
                Else
                    StartBtn3.Text = "Start Autotune"
                    ComPort.set_Register(0, 0, 59)
                    AddAudit.Controller(ControlMain, "NA", "NA", "Cancel Autotune 3", SetupInfoTemp, DataLogSettingsTemp)
                End If

                ComPort.UpdateOnce(0)
                Dim D As Integer = 0
                Do While ComPort.IsBusy(0) = True And D < MainStartup.TimeoutCount
                    D = D + 1
                    If D = MainStartup.TimeoutCount Then
                        MessageBox.Show("268-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                If D < MainStartup.TimeoutCount Then
                    ControlMain.CommError = False
                End If
                If ComPort.GetResult(0) <> 0 Then
                    MessageBox.Show("Start/Cancel Tune Error")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Behaves the same as loop 3, writing to AutotuneAddr4 with no offset. Its error number is
    ''' 269.
    ''' </summary>
    Private Sub StartBtn4_Click(sender As System.Object, e As System.EventArgs) Handles StartBtn4.Click
        Try
            If IsLoaded = True Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.AutotuneAddr4, MainStartup.UpdateRate0) 'holding reg
                If (StartBtn4.Text.Contains("Start")) Then
                    StartBtn4.Text = "Cancel Autotune"
                    ComPort.set_Register(0, 0, 106)
                    AddAudit.Controller(ControlMain, "NA", "NA", "Start Autotune 4", SetupInfoTemp, DataLogSettingsTemp)
                Else
                    StartBtn4.Text = "Start Autotune"
                    ComPort.set_Register(0, 0, 59)
                    AddAudit.Controller(ControlMain, "NA", "NA", "Cancel Autotune 4", SetupInfoTemp, DataLogSettingsTemp)
                End If

                ComPort.UpdateOnce(0)
                Dim D As Integer = 0
                Do While ComPort.IsBusy(0) = True And D < MainStartup.TimeoutCount
                    D = D + 1
                    If D = MainStartup.TimeoutCount Then
                        MessageBox.Show("269-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                If D < MainStartup.TimeoutCount Then
                    ControlMain.CommError = False
                End If
                If ComPort.GetResult(0) <> 0 Then
                    MessageBox.Show("Start/Cancel Tune Error")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Maps the selected aggressiveness to a register value and writes it to loop 1: index 0 sends
    ''' 21, index 1 sends 99 and index 2 sends 69. Loops 1 and 2 write no audit entry for this
    ''' change.
    ''' </summary>
    Private Sub AutoCmboBx1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AutoCmboBx1.SelectedIndexChanged
        Try
            If IsLoaded = True Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If IsLoaded = True Then
                    ' Any other index, such as -1 when nothing is selected, leaves value at 0, and
                    ' 0 is written.
                    Dim value As Short = 0
                    If AutoCmboBx1.SelectedIndex = 0 Then
                        value = 21
                    End If
                    If AutoCmboBx1.SelectedIndex = 1 Then
                        value = 99
                    End If
                    If AutoCmboBx1.SelectedIndex = 2 Then
                        value = 69
                    End If
                    ' An inner Catch shows errors from the Modbus calls in a message. The outer Catch
                    ' only sees failures raised before this point, such as in SelectForm.Used.
                    Try

                        ' RuiOffset is added for loop 1, as in StartBtn1_Click_1.
                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.AutoAgAddr1 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0) 'holding reg
                        ComPort.set_Register(0, 0, value)
                        ComPort.UpdateOnce(0)
                        ComPort.UpdateOnce(0)
                        Dim A As Integer = 0
                        ' The bounded wait again. Its error number, 270, identifies loop 1's
                        ' aggressiveness write.
                        Do While ComPort.IsBusy(0) = True And A < MainStartup.TimeoutCount
                            A = A + 1
                            If A = MainStartup.TimeoutCount Then
                                MessageBox.Show("270-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If A < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        ' A failed write shows a message, but the combo box keeps showing the new
                        ' choice.
                        If ComPort.GetResult(0) <> 0 Then
                            MessageBox.Show("AutoTune Aggressiveness Error")
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Behaves the same as loop 1, writing to AutoAgAddr2 plus RuiOffset. Its error number is 271,
    ''' and it also writes no audit entry.
    ''' </summary>
    Private Sub AutoCmboBx2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AutoCmboBx2.SelectedIndexChanged
        Try
            If IsLoaded = True Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' Here the default is declared before the second IsLoaded test. It still starts at
                ' 0 on every call.
                Dim value As Short = 0
                If IsLoaded = True Then
                    If AutoCmboBx2.SelectedIndex = 0 Then
                        value = 21
                    End If
                    If AutoCmboBx2.SelectedIndex = 1 Then
                        value = 99
                    End If
                    If AutoCmboBx2.SelectedIndex = 2 Then
                        value = 69
                    End If
                    Try

                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.AutoAgAddr2 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0) 'holding reg
                        ComPort.set_Register(0, 0, value)
                        ComPort.UpdateOnce(0)
                        ComPort.UpdateOnce(0)
                        Dim A As Integer = 0
                        Do While ComPort.IsBusy(0) = True And A < MainStartup.TimeoutCount
                            A = A + 1
                            If A = MainStartup.TimeoutCount Then
                                MessageBox.Show("271-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If A < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(0) <> 0 Then
                            MessageBox.Show("AutoTune Aggressivness Error")
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Maps the same three indexes to 21, 99 and 69 for loop 3, writing to AutoAgAddr3 without
    ''' RuiOffset. Unlike loops 1 and 2, it logs the change.
    ''' </summary>
    Private Sub AutoCmboBx3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AutoCmboBx3.SelectedIndexChanged
        Try
            If IsLoaded = True Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If IsLoaded = True Then
                    Dim value As Short = 0
                    If AutoCmboBx3.SelectedIndex = 0 Then
                        value = 21
                    End If
                    If AutoCmboBx3.SelectedIndex = 1 Then
                        value = 99
                    End If
                    If AutoCmboBx3.SelectedIndex = 2 Then
                        value = 69
                    End If
                    Try

                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.AutoAgAddr3, MainStartup.UpdateRate0) 'holding reg
                        ComPort.set_Register(0, 0, value)
                        ComPort.UpdateOnce(0)
                        ComPort.UpdateOnce(0)
                        Dim A As Integer = 0
                        Do While ComPort.IsBusy(0) = True And A < MainStartup.TimeoutCount
                            A = A + 1
                            If A = MainStartup.TimeoutCount Then
                                MessageBox.Show("272-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If A < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        ' The audit entry is written only after a zero result. Its before and
                        ' after values are "NA", so the chosen level is not recorded.
                        If ComPort.GetResult(0) = 0 Then
                            AddAudit.Controller(ControlMain, "NA", "NA", "Change Autotune Aggressiveness 3", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("AutoTune Aggressivness 3 Error")
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Behaves the same as loop 3, writing to AutoAgAddr4 with no offset. Its error number is 273,
    ''' and it audits only on success.
    ''' </summary>
    Private Sub AutoCmboBx4_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AutoCmboBx4.SelectedIndexChanged
        Try
            If IsLoaded = True Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Dim value As Short = 0
                If IsLoaded = True Then
                    If AutoCmboBx4.SelectedIndex = 0 Then
                        value = 21
                    End If
                    If AutoCmboBx4.SelectedIndex = 1 Then
                        value = 99
                    End If
                    If AutoCmboBx4.SelectedIndex = 2 Then
                        value = 69
                    End If
                    Try

                        ' No RuiOffset is added here, matching loop 4's start/cancel address.
                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.AutoAgAddr4, MainStartup.UpdateRate0) 'holding reg
                        ComPort.set_Register(0, 0, value)
                        ComPort.UpdateOnce(0)
                        ComPort.UpdateOnce(0)
                        Dim A As Integer = 0
                        Do While ComPort.IsBusy(0) = True And A < MainStartup.TimeoutCount
                            A = A + 1
                            If A = MainStartup.TimeoutCount Then
                                MessageBox.Show("273-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If A < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        ' On success the fixed text "Change Autotune Aggressiveness 4" is logged.
                        ' On failure a message is shown and nothing is logged.
                        If ComPort.GetResult(0) = 0 Then
                            AddAudit.Controller(ControlMain, "NA", "NA", "Change Autotune Aggressiveness 4", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("AutoTune Aggressiveness 4 Error")
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
