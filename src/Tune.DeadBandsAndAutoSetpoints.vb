Imports System.Data.SqlClient
Imports AxMBAXPLib

Partial Public Class Tune
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Writes the typed value to the dead band 2 register pair and shows it only after reading it
    ''' back. The address is ControlMain.DeadBandAddr2 plus SetupInfoTemp.RuiOffset, as for
    ''' auto-tune 1 and 2. Dead band 3 and 4 and auto-tune 3 use their base address alone.
    ''' </summary>
    Private Sub DeadBandBtn2_Click(sender As Object, e As EventArgs) Handles DeadBandBtn2.Click
        ' Any exception in the steps below is caught and reported in a message. A write that
        ' already completed stays on the controller even if the label and audit are never updated.
        Try
            If IsLoaded Then
                Dim NewValue As Single
                ' Runs at every press before anything else, with the form title, this form and
                ' each shared field. ComPort, ControlMain, SetupInfoTemp and DataLogSettingsTemp
                ' are used right after it returns.
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData,
                            SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor,
                            SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' Cleared before the dialog opens so text from an earlier entry is not taken as
                ' new input. An empty display afterwards means nothing was entered.
                Keyboard1.Display1.Text = ""
                ' ShowDialog blocks until the keypad closes, so the display is read only once the
                ' operator has finished.
                Keyboard1.ShowDialog()
                ' Captured before the label is replaced by the read-back value, so it still holds
                ' the previous confirmed value for the audit.
                TempValue = DeadBandLbl2.Text
                ' Text that does not parse, for example "1.2.3", is cleared, so like an empty
                ' display it stops the write.
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""
                ' Ends the handler before any Modbus traffic, leaving the controller, label and
                ' audit trail unchanged.
                If Keyboard1.Display1.Text = "" Then Exit Sub
                ' Configures handle 0 to write 2 holding registers, the 32 bits of one
                ' single-precision float, to the controller at NetworkAddr.
                ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.DeadBandAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                ' The value must be placed in handle 0's data after the preset is configured and
                ' before UpdateOnce starts the transfer.
                ComPort.Float(0, 0) = NewValue
                ' Starts a single transfer on handle 0; the loop below waits for it to end.
                ComPort.UpdateOnce(0)
                Dim I As Integer = 0
                While ComPort.IsBusy(0) And I < MainStartup.TimeoutCount
                    I = I + 1

                    If I = MainStartup.TimeoutCount Then
                        Windows.Forms.MessageBox.Show("251-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                End While
                If I < MainStartup.TimeoutCount Then ControlMain.CommError = False 'Reset to Display Error 
                ' The preset result chooses the branch whether or not the wait timed out. Any
                ' nonzero code goes to the load error message, and no read-back is attempted.
                If (ComPort.GetResult(0) = 0) Then 'Preset_Multiple completed succeeded. Now read back for verification()
                    'Verify the preset by reading the setup data back from the Controller
                    ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.DeadBandAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ' Reuses handle 0, now set to read the same two registers. Float(0, 0)
                    ' afterwards holds the controller's copy rather than the value written.
                    ComPort.UpdateOnce(0)
                    Dim I1 As Integer = 0
                    While ComPort.IsBusy(0) And I1 < MainStartup.TimeoutCount
                        I1 = I1 + 1

                        ' Code 252 marks a timeout on the read-back and 251 a timeout on the
                        ' write, so a reported code shows which step failed.
                        If I1 = MainStartup.TimeoutCount Then
                            Windows.Forms.MessageBox.Show("252-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If I1 < MainStartup.TimeoutCount Then ControlMain.CommError = False 'Reset to Display Error 
                    ' Only a successful read-back updates the label and audit trail. If it fails,
                    ' the old text keeps showing even though the write itself succeeded.
                    If (ComPort.GetResult(0) = 0) Then 'Preset_Multiple completed succeeded. Now read back for verification(
                        ' The "0" format rounds to a whole number, so a read-back of 2.6 shows as
                        ' "3", and the audit records that rounded text.
                        DeadBandLbl2.Text = $"{ComPort.Float(0, 0):0}"
                        ' Logs the previous text in TempValue against the new label text under the
                        ' action name. It runs only after a confirmed read-back.
                        AddAudit.Controller(ControlMain, TempValue, DeadBandLbl2.Text, "Change Dead Band 2", SetupInfoTemp, DataLogSettingsTemp)
                    Else
                        ' Reached when the write succeeded but the read-back failed; the label and
                        ' audit trail stay as they were.
                        Windows.Forms.MessageBox.Show("Tune DB Error")
                    End If
                Else
                    Windows.Forms.MessageBox.Show("Tune DB Load Error")
                End If
            End If 'If (IsLoaded = True)
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Tune DB Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Dead band 3 uses the same sequence as dead band 2, with ControlMain.DeadBandAddr3 as the
    ''' address and no RuiOffset added. Its timeouts report codes 253 and 254.
    ''' </summary>
    Private Sub DeadBandBtn3_Click(sender As Object, e As EventArgs) Handles DeadBandBtn3.Click
        Try
            If IsLoaded Then
                Dim NewValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData,
                                SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor,
                                SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                ' Read after the keypad closes but before the label changes, so it still holds the
                ' last confirmed dead band 3 value.
                TempValue = DeadBandLbl3.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text = "" Then Exit Sub
                ' The write here and the read-back below use the same address expression, so the
                ' value checked is the one just written.
                ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.DeadBandAddr3, 2, MainStartup.UpdateRate0)
                ComPort.Float(0, 0) = NewValue
                ComPort.UpdateOnce(0)
                Dim I As Integer = 0
                While ComPort.IsBusy(0) And I < MainStartup.TimeoutCount
                    I = I + 1

                    If I = MainStartup.TimeoutCount Then
                        Windows.Forms.MessageBox.Show("253-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                End While
                If I < MainStartup.TimeoutCount Then ControlMain.CommError = False 'Reset to Display Error 
                If (ComPort.GetResult(0) = 0) Then 'Preset_Multiple completed succeeded. Now read back for verification()
                    'Verify the preset by reading the setup data back from the Controller
                    ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.DeadBandAddr3, 2, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    Dim I1 As Integer = 0
                    While ComPort.IsBusy(0) And I1 < MainStartup.TimeoutCount
                        I1 = I1 + 1

                        If I1 = MainStartup.TimeoutCount Then
                            Windows.Forms.MessageBox.Show("254-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If I1 < MainStartup.TimeoutCount Then ControlMain.CommError = False 'Reset to Display Error 
                    If (ComPort.GetResult(0) = 0) Then 'Preset_Multiple completed succeeded. Now read back for verification(
                        ' Rounded like the other labels, so a read-back of 0.4 shows as "0".
                        DeadBandLbl3.Text = $"{ComPort.Float(0, 0):0}"
                        AddAudit.Controller(ControlMain, TempValue, DeadBandLbl3.Text, "Change Dead Band 3", SetupInfoTemp, DataLogSettingsTemp)
                    Else
                        Windows.Forms.MessageBox.Show("Tune DB Error")
                    End If
                Else
                    Windows.Forms.MessageBox.Show("Tune DB Load Error")
                End If
            End If 'If (IsLoaded = True)
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Tune DB Error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Dead band 4 uses the base address ControlMain.DeadBandAddr4 without RuiOffset, with timeout
    ''' codes 255 and 256.
    ''' </summary>
    Private Sub DeadBandBtn4_Click(sender As Object, e As EventArgs) Handles DeadBandBtn4.Click
        Try
            If IsLoaded Then
                Dim NewValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData,
                            SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor,
                            SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = DeadBandLbl4.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text = "" Then Exit Sub
                ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.DeadBandAddr4, 2, MainStartup.UpdateRate0)
                ComPort.Float(0, 0) = NewValue
                ComPort.UpdateOnce(0)
                Dim I As Integer = 0
                While ComPort.IsBusy(0) And I < MainStartup.TimeoutCount
                    I = I + 1

                    If I = MainStartup.TimeoutCount Then
                        Windows.Forms.MessageBox.Show("255-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                End While
                ' After a write timeout, CommError stays True here.
                If I < MainStartup.TimeoutCount Then ControlMain.CommError = False 'Reset to Display Error 
                If (ComPort.GetResult(0) = 0) Then 'Preset_Multiple completed succeeded. Now read back for verification()
                    'Verify the preset by reading the setup data back from the Controller
                    ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.DeadBandAddr4, 2, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    Dim I1 As Integer = 0
                    While ComPort.IsBusy(0) And I1 < MainStartup.TimeoutCount
                        I1 = I1 + 1

                        If I1 = MainStartup.TimeoutCount Then
                            Windows.Forms.MessageBox.Show("256-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If I1 < MainStartup.TimeoutCount Then ControlMain.CommError = False 'Reset to Display Error 
                    If (ComPort.GetResult(0) = 0) Then 'Preset_Multiple completed succeeded. Now read back for verification(
                        DeadBandLbl4.Text = $"{ComPort.Float(0, 0):0}"
                        ' The action text "Change Dead Band 4" sets this entry apart from the
                        ' other buttons in the audit trail.
                        AddAudit.Controller(ControlMain, TempValue, DeadBandLbl4.Text, "Change Dead Band 4", SetupInfoTemp, DataLogSettingsTemp)
                    Else
                        Windows.Forms.MessageBox.Show("Tune DB Error")
                    End If
                Else
                    Windows.Forms.MessageBox.Show("Tune DB Load Error")
                End If
            End If 'If (IsLoaded = True)
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Tune DB Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Auto-tune setpoint 1 writes to ControlMain.AutoSPAddr1 plus SetupInfoTemp.RuiOffset, the
    ''' same offset handling as dead band 2. Its timeouts report codes 258 and 259.
    ''' </summary>
    Private Sub AutoSPBtn1_Click(sender As Object, e As EventArgs) Handles AutoSPBtn1.Click
        Try
            If IsLoaded Then
                Dim NewValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData,
                            SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor,
                            SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = AutoTuneLbl1.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text = "" Then Exit Sub
                ' The offset is added in both the write and the read-back, so both target the same
                ' register pair. With a base of 100 and an offset of 10, both go to 110.
                ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.AutoSPAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                ComPort.Float(0, 0) = NewValue
                ComPort.UpdateOnce(0)
                Dim I As Integer = 0
                While ComPort.IsBusy(0) And I < MainStartup.TimeoutCount
                    I = I + 1

                    If I = MainStartup.TimeoutCount Then
                        Windows.Forms.MessageBox.Show("258-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                End While
                If I < MainStartup.TimeoutCount Then ControlMain.CommError = False 'Reset to Display Error 
                If (ComPort.GetResult(0) = 0) Then 'Preset_Multiple completed succeeded. Now read back for verification()
                    'Verify the preset by reading the setup data back from the Controller
                    ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.AutoSPAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    Dim I1 As Integer = 0
                    While ComPort.IsBusy(0) And I1 < MainStartup.TimeoutCount
                        I1 = I1 + 1

                        If I1 = MainStartup.TimeoutCount Then
                            Windows.Forms.MessageBox.Show("259-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If I1 < MainStartup.TimeoutCount Then ControlMain.CommError = False 'Reset to Display Error 
                    If (ComPort.GetResult(0) = 0) Then 'Preset_Multiple completed succeeded. Now read back for verification(
                        AutoTuneLbl1.Text = $"{ComPort.Float(0, 0):0}"
                        ' Recorded as "Change Auto Tune SP 1". This handler's error messages name
                        ' the auto setpoint rather than the dead band.
                        AddAudit.Controller(ControlMain, TempValue, AutoTuneLbl1.Text, "Change Auto Tune SP 1", SetupInfoTemp, DataLogSettingsTemp)

                    Else
                        Windows.Forms.MessageBox.Show("Tune Auto SP Error")
                    End If
                Else
                    Windows.Forms.MessageBox.Show("Tune Auto SP Load Error")
                End If
            End If 'If (IsLoaded = True)
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Tune Auto SP Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Auto-tune setpoint 2 writes to ControlMain.AutoSPAddr2 plus RuiOffset, with timeout codes
    ''' 260 and 261.
    ''' </summary>
    Private Sub AutoSPBtn2_Click(sender As Object, e As EventArgs) Handles AutoSPBtn2.Click
        Try
            If IsLoaded Then
                Dim NewValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData,
                            SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor,
                            SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = AutoTuneLbl2.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text = "" Then Exit Sub
                ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.AutoSPAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                ComPort.Float(0, 0) = NewValue
                ComPort.UpdateOnce(0)
                Dim I As Integer = 0
                While ComPort.IsBusy(0) And I < MainStartup.TimeoutCount
                    I = I + 1

                    If I = MainStartup.TimeoutCount Then
                        Windows.Forms.MessageBox.Show("260-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                End While
                If I < MainStartup.TimeoutCount Then ControlMain.CommError = False 'Reset to Display Error 
                If (ComPort.GetResult(0) = 0) Then 'Preset_Multiple completed succeeded. Now read back for verification()
                    'Verify the preset by reading the setup data back from the Controller
                    ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.AutoSPAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    Dim I1 As Integer = 0
                    While ComPort.IsBusy(0) And I1 < MainStartup.TimeoutCount
                        I1 = I1 + 1

                        If I1 = MainStartup.TimeoutCount Then
                            Windows.Forms.MessageBox.Show("261-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If I1 < MainStartup.TimeoutCount Then ControlMain.CommError = False 'Reset to Display Error 
                    If (ComPort.GetResult(0) = 0) Then 'Preset_Multiple completed succeeded. Now read back for verification(
                        ' The label shows the value the controller returns. If the controller
                        ' stores something other than what was typed, the stored value is what
                        ' appears and is audited.
                        AutoTuneLbl2.Text = $"{ComPort.Float(0, 0):0}"
                        AddAudit.Controller(ControlMain, TempValue, AutoTuneLbl2.Text, "Change Auto Tune SP 2", SetupInfoTemp, DataLogSettingsTemp)

                    Else
                        Windows.Forms.MessageBox.Show("Tune Auto Tune SP Error")

                    End If
                Else
                    Windows.Forms.MessageBox.Show("Tune Auto Tune SP Load Error")
                End If
            End If 'If (IsLoaded = True)
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Tune Auto SP Error: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Auto-tune setpoint 3 writes to ControlMain.AutoSPAddr3 with no RuiOffset added, with timeout
    ''' codes 262 and 263.
    ''' </summary>
    Private Sub AutoSPBtn3_Click(sender As Object, e As EventArgs) Handles AutoSPBtn3.Click
        Try
            If IsLoaded Then
                Dim NewValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData,
                            SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor,
                            SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = AutoTuneLbl3.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text = "" Then Exit Sub
                ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.AutoSPAddr3, 2, MainStartup.UpdateRate0)
                ComPort.Float(0, 0) = NewValue
                ComPort.UpdateOnce(0)
                Dim I As Integer = 0
                While ComPort.IsBusy(0) And I < MainStartup.TimeoutCount
                    I = I + 1

                    If I = MainStartup.TimeoutCount Then
                        Windows.Forms.MessageBox.Show("262-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                End While
                If I < MainStartup.TimeoutCount Then ControlMain.CommError = False 'Reset to Display Error 
                If ComPort.GetResult(0) = 0 Then 'Preset_Multiple completed succeeded. Now read back for verification()
                    'Verify the preset by reading the setup data back from the Controller
                    ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.AutoSPAddr3, 2, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    Dim I1 As Integer = 0
                    While ComPort.IsBusy(0) And I1 < MainStartup.TimeoutCount
                        I1 = I1 + 1

                        If I1 = MainStartup.TimeoutCount Then
                            Windows.Forms.MessageBox.Show("263-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If I1 < MainStartup.TimeoutCount Then ControlMain.CommError = False 'Reset to Display Error 
                    If (ComPort.GetResult(0) = 0) Then 'Preset_Multiple completed succeeded. Now read back for verification(
                        AutoTuneLbl3.Text = $"{ComPort.Float(0, 0):0}"
                        ' Recorded as "Change Auto Tune SP 3", pairing the TempValue captured
                        ' before the edit with the rounded read-back text.
                        AddAudit.Controller(ControlMain, TempValue, AutoTuneLbl3.Text, "Change Auto Tune SP 3", SetupInfoTemp, DataLogSettingsTemp)

                    Else
                        Windows.Forms.MessageBox.Show("Tune Auto Tune SP Error")

                    End If
                Else
                    ' Reached when the write's result is nonzero, including after a timeout. No
                    ' read-back, label change or audit entry follows.
                    Windows.Forms.MessageBox.Show("Tune PB Auto Tune SP Load Error")
                End If
            End If 'If (IsLoaded = True)
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Tune Auto Tune SP Error: " & ex.Message)
        End Try
    End Sub

End Class
