Imports AxMBAXPLib

Partial Public Class Tune
    Inherits System.Windows.Forms.Form

    '************************************************************************************
    '**************************FORM VARIABLES********************************************
    '************************************************************************************

    ''' <summary>
    ''' Writes the keypad entry to Setpoint 3 and confirms it. The keypad opens, the value is
    ''' written as one float across two holding registers starting at SetPoint3Addr, and those
    ''' registers are read back. The read value is shown with Unit3, and the old and new label texts
    ''' are logged. Each step runs only if the step before it finished with result 0. Any exception
    ''' ends the handler through the Catch, which shows its message.
    ''' </summary>
    Private Sub SetpointBtn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetpointBtn3.Click
        Try
            If IsLoaded = True Then
                Dim InputValue As Single
                ' Called with the same argument list as every other edit handler and FormClosing,
                ' before the keypad opens.
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' Cleared before the dialog, so an empty display afterwards means nothing was
                ' typed rather than a value left over from an earlier edit.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                ' Captured after the keypad closes but before any write. It holds the text shown
                ' before this edit, unit included, and becomes the old value in the audit entry.
                TempValue = Me.SetpointLbl3.Text
                ' Parses with the current culture's number format.
                If Not Single.TryParse(Keyboard1.Display1.Text, InputValue) Then Keyboard1.Display1.Text = ""
                ' An empty display skips the whole exchange: nothing is written or read, and the
                ' label and audit trail stay as they were.
                If Keyboard1.Display1.Text <> "" Then
                    ' Defines the request on connection handle 0 as a Modbus function 16 preset of
                    ' two consecutive 16-bit registers at the controller's network address.
                    ' Together those two registers carry one 32-bit float.
                    ComPort.PresetMultipleRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.SetPoint3Addr, CShort(2), MainStartup.UpdateRate0)
                    ' The value goes into handle 0's data buffer after the request is defined and
                    ' before UpdateOnce sends it.
                    ComPort.Float(CShort(0), CShort(0)) = InputValue
                    ' Sends the request once. The loop below polls IsBusy until the transaction
                    ' ends.
                    ComPort.UpdateOnce(CShort(0))
                    Dim WriteWaitCount As Integer = 0
                    ' A busy-wait bounded by TimeoutCount polls. With TimeoutCount of 1000, the
                    ' 1000th busy poll shows the message once and sets CommError, and the count
                    ' then ends the loop, whatever CommError held on entry.
                    While ((ComPort.IsBusy(CShort(0))) And (WriteWaitCount < MainStartup.TimeoutCount))
                        WriteWaitCount += 1
                        If WriteWaitCount = MainStartup.TimeoutCount Then
                            ' The count equals the limit only on the last pass, so one timeout
                            ' shows exactly one message.
                            MessageBox.Show("294-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    ' A count below the limit means the poll ended before the limit, or never ran,
                    ' so the shared flag is cleared.
                    If WriteWaitCount < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If
                    ' Only a result of 0 goes on to the read-back. Any other code shows the Load
                    ' Error, and the label and audit trail stay unchanged.
                    If ComPort.GetResult(CShort(0)) = 0 Then
                        ' Reuses handle 0 for a function 3 read of the same two registers. The
                        ' label then shows what the controller actually holds, not what was typed.
                        ComPort.ReadHoldingRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.SetPoint3Addr, CShort(2), MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(CShort(0))
                        Dim ReadWaitCount As Integer = 0
                        ' The same bounded poll as the write, with its own counter and message
                        ' number. Each number from 294 to 305 appears once on this form, so a
                        ' reported message names the exact exchange that timed out.
                        While ((ComPort.IsBusy(CShort(0))) And (ReadWaitCount < MainStartup.TimeoutCount))
                            ReadWaitCount += 1
                            If ReadWaitCount = MainStartup.TimeoutCount Then
                                MessageBox.Show("295-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        ' Same rule as after the write: finishing below the limit clears CommError
                        ' for the following exchanges.
                        If ReadWaitCount < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        ' Only a successful read updates the label and writes the audit entry. A
                        ' failed read leaves the old text in place.
                        If ComPort.GetResult(CShort(0)) = 0 Then
                            ' Formats to one decimal and appends the unit directly, with no space.
                            ' A read of 72.46 with a Unit3 of C shows as 72.5C.
                            SetpointLbl3.text = String.Format("{0:0.0}", ComPort.Float(CShort(0), CShort(0))) & SetupInfoTemp.Unit3
                            ' The old value is the label text from before the edit and the new
                            ' value is the text just set, so both carry the unit.
                            AddAudit.Controller(ControlMain, tempvalue, SetpointLbl3.Text, "Change Setpoint 3", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Setpoint 3 Error")
                        End If
                    Else
                        MessageBox.Show("Setpoint 3 Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as Setpoint 3, addressed at SetPoint4Addr, shown with Unit4, and using message
    ''' numbers 296 and 297.
    ''' </summary>
    Private Sub SetpointBtn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetpointBtn4.Click
        Try
            If IsLoaded = True Then
                Dim InputValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                ' Taken before any write, so the audit records what the label showed before this
                ' edit.
                TempValue = Me.SetpointLbl4.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, InputValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    ' No RuiOffset here: the setpoint addresses are used exactly as ControlMain
                    ' gives them.
                    ComPort.PresetMultipleRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.SetPoint4Addr, CShort(2), MainStartup.UpdateRate0)
                    ComPort.Float(CShort(0), CShort(0)) = InputValue
                    ComPort.UpdateOnce(CShort(0))
                    Dim WriteWaitCount As Integer = 0
                    While ((ComPort.IsBusy(CShort(0))) And (WriteWaitCount < MainStartup.TimeoutCount))
                        WriteWaitCount += 1
                        If WriteWaitCount = MainStartup.TimeoutCount Then
                            MessageBox.Show("296-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If WriteWaitCount < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If
                    ' A failed write stops here with the Load Error, so the read-back and audit
                    ' happen only after a confirmed write.
                    If ComPort.GetResult(CShort(0)) = 0 Then
                        ComPort.ReadHoldingRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.SetPoint4Addr, CShort(2), MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(CShort(0))
                        Dim ReadWaitCount As Integer = 0
                        While ((ComPort.IsBusy(CShort(0))) And (ReadWaitCount < MainStartup.TimeoutCount))
                            ReadWaitCount += 1
                            If ReadWaitCount = MainStartup.TimeoutCount Then
                                MessageBox.Show("297-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If ReadWaitCount < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(CShort(0)) = 0 Then
                            ' One decimal plus Unit4, formatted the same way as Setpoint 3.
                            SetpointLbl4.text = String.Format("{0:0.0}", ComPort.Float(CShort(0), CShort(0))) & SetupInfoTemp.Unit4
                            AddAudit.Controller(ControlMain, tempvalue, SetpointLbl4.Text, "Change Setpoint 4", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Setpoint 4 Error")
                        End If
                    Else
                        MessageBox.Show("Setpoint 4 Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    '************************************************************************************
    '**************************FORM LEAVE************************************************
    '************************************************************************************
    Private Sub Tune_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs on every close, including the one ReturnBtn starts, with the same argument list the
        ' edit handlers pass.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
    End Sub

    ''' <summary>
    ''' Despite its name, this handles ReturnBtn. Closing the form raises FormClosing above.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same write, read-back and audit sequence as the setpoints, with two differences. The
    ''' register address is CascadeRangeHighAddr1 plus SetupInfoTemp.RuiOffset, and the label shows
    ''' a whole number with no unit.
    ''' </summary>
    Private Sub RangeHighBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RangeHighBtn1.Click
        Try
            If IsLoaded = True Then
                Dim InputValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = Me.RangeHighLbl1.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, InputValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    ' The offset is added the same way for the write here and the read below, so
                    ' both address the same registers. For example, a base of 1000 with an offset
                    ' of 20 covers registers 1020 and 1021.
                    ComPort.PresetMultipleRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.CascadeRangeHighAddr1 + SetupInfoTemp.RuiOffset, CShort(2), MainStartup.UpdateRate0)
                    ComPort.Float(CShort(0), CShort(0)) = InputValue
                    ComPort.UpdateOnce(CShort(0))
                    Dim WriteWaitCount As Integer = 0
                    While ((ComPort.IsBusy(CShort(0))) And (WriteWaitCount < MainStartup.TimeoutCount))
                        WriteWaitCount += 1
                        If WriteWaitCount = MainStartup.TimeoutCount Then
                            MessageBox.Show("298-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If WriteWaitCount < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If
                    If ComPort.GetResult(CShort(0)) = 0 Then
                        ' The same offset expression as the write, so the read-back confirms the
                        ' very registers just written.
                        ComPort.ReadHoldingRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.CascadeRangeHighAddr1 + SetupInfoTemp.RuiOffset, CShort(2), MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(CShort(0))
                        Dim ReadWaitCount As Integer = 0
                        While ((ComPort.IsBusy(CShort(0))) And (ReadWaitCount < MainStartup.TimeoutCount))
                            ReadWaitCount += 1
                            If ReadWaitCount = MainStartup.TimeoutCount Then
                                MessageBox.Show("299-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If ReadWaitCount < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(CShort(0)) = 0 Then
                            ' Rounds to a whole number with no unit, so 149.6 read back shows as
                            ' 150. A fractional controller value appears only in rounded form here
                            ' and in the audit.
                            RangeHighLbl1.text = String.Format("{0:0}", ComPort.Float(CShort(0), CShort(0)))
                            ' Both audit values for the range limits are whole numbers without a
                            ' unit, unlike the setpoint entries.
                            AddAudit.Controller(ControlMain, tempvalue, RangeHighLbl1.Text, "Change Range High 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Range High 1 Error")
                        End If
                    Else
                        MessageBox.Show("Range High 1 Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same as Range High 1, for CascadeRangeLowAddr1 plus RuiOffset, using messages 300 and 301.
    ''' </summary>
    Private Sub RangeLowBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RangeLowBtn1.Click
        Try
            If IsLoaded = True Then
                Dim InputValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = Me.RangeLowLbl1.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, InputValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    ' Base address plus offset, matching the read-back below.
                    ComPort.PresetMultipleRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.CascadeRangeLowAddr1 + SetupInfoTemp.RuiOffset, CShort(2), MainStartup.UpdateRate0)
                    ComPort.Float(CShort(0), CShort(0)) = InputValue
                    ComPort.UpdateOnce(CShort(0))
                    Dim WriteWaitCount As Integer = 0
                    While ((ComPort.IsBusy(CShort(0))) And (WriteWaitCount < MainStartup.TimeoutCount))
                        WriteWaitCount += 1
                        If WriteWaitCount = MainStartup.TimeoutCount Then
                            MessageBox.Show("300-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If WriteWaitCount < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If
                    If ComPort.GetResult(CShort(0)) = 0 Then
                        ' The read targets the same offset address as the write, so the label
                        ' reflects the value just stored.
                        ComPort.ReadHoldingRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.CascadeRangeLowAddr1 + SetupInfoTemp.RuiOffset, CShort(2), MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(CShort(0))
                        Dim ReadWaitCount As Integer = 0
                        While ((ComPort.IsBusy(CShort(0))) And (ReadWaitCount < MainStartup.TimeoutCount))
                            ReadWaitCount += 1
                            If ReadWaitCount = MainStartup.TimeoutCount Then
                                MessageBox.Show("301-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If ReadWaitCount < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(CShort(0)) = 0 Then
                            ' Whole-number display with no unit, as for the other range limits.
                            RangeLowLbl1.text = String.Format("{0:0}", ComPort.Float(CShort(0), CShort(0)))
                            AddAudit.Controller(ControlMain, tempvalue, RangeLowLbl1.Text, "Change Range Low 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Range Low 1 Error")
                        End If
                    Else
                        MessageBox.Show("Range Low 1 Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same as Range High 1, for CascadeRangeHighAddr2 plus RuiOffset, using messages 302 and 303.
    ''' </summary>
    Private Sub RangeHighBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RangeHighBtn2.Click
        Try
            If IsLoaded = True Then
                Dim InputValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = Me.RangeHighLbl2.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, InputValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    ' The second range pair uses the same RuiOffset as the first, so both pairs
                    ' shift together when the offset changes.
                    ComPort.PresetMultipleRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.CascadeRangeHighAddr2 + SetupInfoTemp.RuiOffset, CShort(2), MainStartup.UpdateRate0)
                    ComPort.Float(CShort(0), CShort(0)) = InputValue
                    ComPort.UpdateOnce(CShort(0))
                    Dim WriteWaitCount As Integer = 0
                    While ((ComPort.IsBusy(CShort(0))) And (WriteWaitCount < MainStartup.TimeoutCount))
                        WriteWaitCount += 1
                        If WriteWaitCount = MainStartup.TimeoutCount Then
                            MessageBox.Show("302-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If WriteWaitCount < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If
                    If ComPort.GetResult(CShort(0)) = 0 Then
                        ComPort.ReadHoldingRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.CascadeRangeHighAddr2 + SetupInfoTemp.RuiOffset, CShort(2), MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(CShort(0))
                        Dim ReadWaitCount As Integer = 0
                        While ((ComPort.IsBusy(CShort(0))) And (ReadWaitCount < MainStartup.TimeoutCount))
                            ReadWaitCount += 1
                            If ReadWaitCount = MainStartup.TimeoutCount Then
                                MessageBox.Show("303-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If ReadWaitCount < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(CShort(0)) = 0 Then
                            ' Rounded to a whole number. This label text becomes the new value in
                            ' the audit entry.
                            RangeHighLbl2.text = String.Format("{0:0}", ComPort.Float(CShort(0), CShort(0)))
                            AddAudit.Controller(ControlMain, tempvalue, RangeHighLbl2.Text, "Change Range High 2", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Range High 2 Error")
                        End If
                    Else
                        MessageBox.Show("Range High 2 Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same as Range High 1, for CascadeRangeLowAddr2 plus RuiOffset, using messages 304 and 305.
    ''' </summary>
    Private Sub RangeLowBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RangeLowBtn2.Click
        Try
            If IsLoaded = True Then
                Dim InputValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = Me.RangeLowLbl2.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, InputValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    ' Base address plus offset, identical to the read below.
                    ComPort.PresetMultipleRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.CascadeRangeLowAddr2 + SetupInfoTemp.RuiOffset, CShort(2), MainStartup.UpdateRate0)
                    ComPort.Float(CShort(0), CShort(0)) = InputValue
                    ComPort.UpdateOnce(CShort(0))
                    Dim WriteWaitCount As Integer = 0
                    While ((ComPort.IsBusy(CShort(0))) And (WriteWaitCount < MainStartup.TimeoutCount))
                        WriteWaitCount += 1
                        If WriteWaitCount = MainStartup.TimeoutCount Then
                            MessageBox.Show("304-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If WriteWaitCount < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If
                    If ComPort.GetResult(CShort(0)) = 0 Then
                        ' Reads the two registers just written, at the same offset address.
                        ComPort.ReadHoldingRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.CascadeRangeLowAddr2 + SetupInfoTemp.RuiOffset, CShort(2), MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(CShort(0))
                        Dim ReadWaitCount As Integer = 0
                        While ((ComPort.IsBusy(CShort(0))) And (ReadWaitCount < MainStartup.TimeoutCount))
                            ReadWaitCount += 1
                            If ReadWaitCount = MainStartup.TimeoutCount Then
                                MessageBox.Show("305-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If ReadWaitCount < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(CShort(0)) = 0 Then
                            ' Whole-number display with no unit. The audit below records this text
                            ' as the new value.
                            RangeLowLbl2.text = String.Format("{0:0}", ComPort.Float(CShort(0), CShort(0)))
                            AddAudit.Controller(ControlMain, tempvalue, RangeLowLbl2.Text, "Change Range Low 2", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Range Low 2 Error")
                        End If
                    Else
                        MessageBox.Show("Range Low 2 Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
