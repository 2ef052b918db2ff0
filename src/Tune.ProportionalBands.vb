Imports AxMBAXPLib

Partial Public Class Tune
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a new heat band 2 value, reads the same two registers back, shows the result and
    ''' audits it. All six handlers follow the same order: write, wait, check the result, read,
    ''' wait, check again. They differ only in register address, label, audit text and message
    ''' numbers.
    ''' </summary>
    Private Sub HeatPBBtn2_Click(sender As Object, e As EventArgs) Handles HeatPBBtn2.Click
        Try
            Dim Value As Single
            If IsLoaded Then
                ' Hands the form title and every shared object to SelectForm.Used before the
                ' keypad opens.
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup,
                                      Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' Clearing the display first makes an empty display after the dialog closes mean
                ' nothing was entered. In that case the handler stops without any Modbus traffic.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                ' Captured after the dialog closes but before any write, so it still holds the
                ' last value read from the controller.
                TempValue = HeatPBLbl2.Text
                ' Turns the keypad text into the 32-bit Single that the two registers carry.
                If Not Single.TryParse(Keyboard1.Display1.Text, Value) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then

                    Dim I As Integer

                    ' Defines slot 0 as a write of two consecutive holding registers, starting at
                    ' HeatPBAddr2 plus RuiOffset. Two 16-bit registers hold the one float. Nothing
                    ' is sent until UpdateOnce.
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.HeatPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ' The value goes into the slot's data after the request is defined and before
                    ' UpdateOnce, so the transaction carries it.
                    ComPort.Float(0, 0) = Value
                    ' Sends the defined request a single time instead of polling it at the update
                    ' rate.
                    ComPort.UpdateOnce(0)
                    I = 0
                    Do While (ComPort.IsBusy(0) And I < MainStartup.TimeoutCount)
                        I = I + 1
                        If I = MainStartup.TimeoutCount Then
                            MessageBox.Show("219-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    ' Any count below the limit clears CommError.
                    If I < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If

                    ' Zero counts as success. Any other result skips the read-back and shows the
                    ' load error, including a request still busy when the count ran out.
                    If ComPort.GetResult(0) = 0 Then
                        ' Redefines slot 0 as a read of the same two registers, so the label shows
                        ' what the controller actually holds rather than what was typed.
                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.HeatPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        I = 0
                        ' Same counting wait as the write, with its own message number so the
                        ' operator's report shows which step stalled.
                        Do While (ComPort.IsBusy(0) And I < MainStartup.TimeoutCount)
                            I = I + 1
                            If I = MainStartup.TimeoutCount Then
                                MessageBox.Show("220-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If I < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        ' The label and the audit change only if the read-back also returned zero.
                        ' A successful write whose read fails leaves the old text showing.
                        If ComPort.GetResult(0) = 0 Then
                            ' Format "0" rounds to a whole number. For example, a read-back of
                            ' 12.6 shows as 13, and that rounded text is also what the audit
                            ' records.
                            HeatPBLbl2.Text = $"{ComPort.Float(0, 0):0}"
                            ' Records the old text, the new read-back text and the change
                            ' description. This runs only after both transactions succeed.
                            AddAudit.Controller(ControlMain, TempValue, HeatPBLbl2.Text, "Change Heat PB 2", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune PB Error")
                        End If
                    Else
                        MessageBox.Show("Tune PB Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Heat band 3 follows the same sequence, but uses HeatPBAddr3 as it stands, with no RuiOffset
    ''' added, for both the write and the read-back.
    ''' </summary>
    Private Sub HeatPBBtn3_Click(sender As Object, e As EventArgs) Handles HeatPBBtn3.Click
        Try
            Dim Value As Single
            If IsLoaded Then

                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup,
                                      Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' An empty display after the keypad closes ends the handler before the write.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                ' Old text for the audit, taken before the label can change.
                TempValue = HeatPBLbl3.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, Value) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then

                    Dim I As Integer

                    ' Two registers starting at HeatPBAddr3 carry the float. The same address must
                    ' appear in the read-back below, or the label would show a different register.
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.HeatPBAddr3, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Value
                    ComPort.UpdateOnce(0)
                    I = 0
                    ' Counted wait for the write. Reaching TimeoutCount shows message 221 and sets
                    ' CommError.
                    Do While (ComPort.IsBusy(0) And I < MainStartup.TimeoutCount)
                        I = I + 1
                        If I = MainStartup.TimeoutCount Then
                            MessageBox.Show("221-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If I < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If

                    ' A nonzero result skips the read-back and shows the load error.
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.HeatPBAddr3, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        I = 0
                        ' Counted wait for the read, reporting message 222 on timeout.
                        Do While (ComPort.IsBusy(0) And I < MainStartup.TimeoutCount)
                            I = I + 1
                            If I = MainStartup.TimeoutCount Then
                                MessageBox.Show("222-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If I < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(0) = 0 Then
                            ' Rounded to a whole number before display and audit.
                            HeatPBLbl3.Text = $"{ComPort.Float(0, 0):0}"
                            AddAudit.Controller(ControlMain, TempValue, HeatPBLbl3.Text, "Change Heat PB 3", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune PB Error")
                        End If
                    Else
                        MessageBox.Show("Tune PB Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Heat band 4 uses HeatPBAddr4 with no RuiOffset, and its message numbers are 223 and 224.
    ''' Otherwise it matches the other heat handlers step for step.
    ''' </summary>
    Private Sub HeatPBBtn4_Click(sender As Object, e As EventArgs) Handles HeatPBBtn4.Click
        Try
            Dim Value As Single
            If IsLoaded Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup,
                                      Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' An empty display means no entry, so nothing is sent.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = HeatPBLbl4.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, Value) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then

                    Dim I As Integer

                    ' Write request for the two registers at HeatPBAddr4. The read-back below uses
                    ' the same address.
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.HeatPBAddr4, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Value
                    ComPort.UpdateOnce(0)
                    I = 0
                    ' Counted wait. A timeout shows message 223 and sets CommError.
                    Do While (ComPort.IsBusy(0) And I < MainStartup.TimeoutCount)
                        I = I + 1
                        If I = MainStartup.TimeoutCount Then
                            MessageBox.Show("223-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If I < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If

                    ' The read-back runs only when the write result is zero.
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.HeatPBAddr4, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        I = 0
                        Do While (ComPort.IsBusy(0) And I < MainStartup.TimeoutCount)
                            I = I + 1
                            If I = MainStartup.TimeoutCount Then
                                MessageBox.Show("224-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If I < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(0) = 0 Then
                            ' The label takes the read-back value rounded to a whole number, and
                            ' that text goes to the audit.
                            HeatPBLbl4.Text = $"{ComPort.Float(0, 0):0}"
                            AddAudit.Controller(ControlMain, TempValue, HeatPBLbl4.Text, "Change Heat PB 4", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune PB Error")
                        End If
                    Else
                        MessageBox.Show("Tune PB Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Cool band 1 chooses its register from the channel settings. F4ChannelNumber 0 uses
    ''' CoolPBAddr1. Above 9, ZoneLoopComboBox1 0 uses CoolPBAddr1 and any other value uses
    ''' CoolPBAddr2. RuiOffset is added in every case. Channels 1 to 9 have no address here: the
    ''' load error is shown and nothing is sent.
    ''' </summary>
    Private Sub CoolPBBtn_Click(sender As Object, e As EventArgs) Handles CoolPBBtn1.Click
        Try
            Dim Value As Single
            If IsLoaded Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup,
                                      Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = CoolPBLbl1.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, Value) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then

                    Dim I As Integer
                    ' Example: F4ChannelNumber 12 with ZoneLoopComboBox1 1 takes the last branch,
                    ' so the write targets CoolPBAddr2 plus RuiOffset.
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.CoolPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                        If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                            ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.CoolPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        Else
                            ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.CoolPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        End If

                    Else
                        MessageBox.Show("Tune PB Load Cool Error")
                        Exit Sub
                    End If

                    ' The value is stored into slot 0 only after the address choice above, then
                    ' sent.
                    ComPort.Float(0, 0) = Value
                    ComPort.UpdateOnce(0)
                    I = 0
                    ' Counted wait for the cool write. A timeout shows message 225 and sets
                    ' CommError.
                    Do While (ComPort.IsBusy(0) And I < MainStartup.TimeoutCount)
                        I = I + 1
                        If I = MainStartup.TimeoutCount Then
                            MessageBox.Show("225-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If I < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If

                    ' The read-back repeats the same address choice, so it reads exactly the
                    ' registers just written. Any change to the selection rules must be made in
                    ' both places.
                    If ComPort.GetResult(0) = 0 Then
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.CoolPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                                ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.CoolPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            Else
                                ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.CoolPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)

                            End If

                        End If

                        ComPort.UpdateOnce(0)
                        I = 0
                        ' Counted wait for the cool read, reporting message 226 on timeout.
                        Do While (ComPort.IsBusy(0) And I < MainStartup.TimeoutCount)
                            I = I + 1
                            If I = MainStartup.TimeoutCount Then
                                MessageBox.Show("226-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If I < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(0) = 0 Then
                            ' The read-back float is rounded to a whole number for display and
                            ' audit.
                            CoolPBLbl1.Text = $"{ComPort.Float(0, 0):0}"
                            AddAudit.Controller(ControlMain, TempValue, CoolPBLbl1.Text, "Change Cool PB 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune PB Cool Error")
                        End If
                    Else
                        ' Cool handlers use their own error texts, so the operator can tell a cool
                        ' failure from a heat one.
                        MessageBox.Show("Tune PB Load Cool Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Cool band 2 always uses CoolPBAddr2 plus RuiOffset. That is the same register cool band 1
    ''' writes when the channel number is above 9 and the zone loop is nonzero.
    ''' </summary>
    Private Sub CoolPBBtn2_Click(sender As Object, e As EventArgs) Handles CoolPBBtn2.Click
        Try
            Dim Value As Single
            If IsLoaded Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup,
                                     Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' An empty keypad display ends the handler before any register is touched.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = CoolPBLbl2.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, Value) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then

                    Dim I As Integer
                    ' Write request for two registers starting at CoolPBAddr2 plus RuiOffset. The
                    ' float follows after the request is defined.
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.CoolPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)


                    ComPort.Float(0, 0) = Value
                    ComPort.UpdateOnce(0)
                    I = 0
                    ' Counted wait. Message 227 and CommError mark a write that stayed busy.
                    Do While (ComPort.IsBusy(0) And I < MainStartup.TimeoutCount)
                        I = I + 1
                        If I = MainStartup.TimeoutCount Then
                            MessageBox.Show("227-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If I < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If

                    If ComPort.GetResult(0) = 0 Then
                        ' Reads back the same registers that were just written.
                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.CoolPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)


                        ComPort.UpdateOnce(0)
                        I = 0
                        Do While (ComPort.IsBusy(0) And I < MainStartup.TimeoutCount)
                            I = I + 1
                            If I = MainStartup.TimeoutCount Then
                                MessageBox.Show("228-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If I < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(0) = 0 Then
                            ' Shows the rounded read-back and passes it to the audit with the old
                            ' text.
                            CoolPBLbl2.Text = $"{ComPort.Float(0, 0):0}"
                            AddAudit.Controller(ControlMain, TempValue, CoolPBLbl2.Text, "Change Cool PB 2", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune PB Cool Error")
                        End If
                    Else
                        MessageBox.Show("Tune PB Load Cool Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Cool band 3 uses CoolPBAddr3 as it stands, with no RuiOffset, for both the write and the
    ''' read-back. Its messages are 229 and 230.
    ''' </summary>
    Private Sub CoolPBBtn3_Click(sender As Object, e As EventArgs) Handles CoolPBBtn3.Click
        Try
            Dim Value As Single
            If IsLoaded Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup,
                                   Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                ' An empty display means no entry, so nothing is sent.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = CoolPBLbl3.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, Value) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then

                    Dim I As Integer

                    ' Write request for the two registers at CoolPBAddr3.
                    ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.CoolPBAddr3, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Value
                    ComPort.UpdateOnce(0)
                    I = 0
                    ' Counted wait for the write. A timeout reports message 229 and sets
                    ' CommError.
                    Do While (ComPort.IsBusy(0) And I < MainStartup.TimeoutCount)
                        I = I + 1
                        If I = MainStartup.TimeoutCount Then
                            MessageBox.Show("229-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If I < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If

                    ' A zero write result is required before the read-back is defined.
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.CoolPBAddr3, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        I = 0
                        ' Counted wait for the read, reporting message 230 on timeout.
                        Do While (ComPort.IsBusy(0) And I < MainStartup.TimeoutCount)
                            I = I + 1
                            If I = MainStartup.TimeoutCount Then
                                MessageBox.Show("230-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If I < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        If ComPort.GetResult(0) = 0 Then
                            ' The rounded read-back value replaces the label text and is recorded
                            ' in the audit.
                            CoolPBLbl3.Text = $"{ComPort.Float(0, 0):0}"
                            AddAudit.Controller(ControlMain, TempValue, CoolPBLbl3.Text, "Change Cool PB 3", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune PB Cool Error")
                        End If
                    Else
                        MessageBox.Show("Tune PB Load Cool Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
