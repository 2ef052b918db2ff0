Imports MBAXPLib

Partial Public Class Tune
    Inherits System.Windows.Forms.Form

#Region "Form Variables"
#End Region

    ''' <summary>
    ''' Writes the keypad value as a float into a two-register pair, waits for the write, reads the
    ''' same pair back, shows the read-back rounded to a whole number and audits old against new.
    ''' The register pair is chosen from the channel settings: DerAddr1 or DerAddr2, plus RuiOffset.
    ''' </summary>
    Private Sub DerBtn1_Click(sender As System.Object, e As System.EventArgs) Handles DerBtn1.Click
        'Change the direct tune value from the display and compare it to the real value

        Try
            If IsLoaded = True Then
                Dim NewValue As Single
                ' Receives every form-level field before any of them is read. The rest of the
                ' handler uses ComPort, ControlMain and SetupInfoTemp right after this call.
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                ' Clearing the display first means an empty display after the dialog closes is
                ' taken as "nothing typed", and the whole write is skipped at the check below.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                ' Captured before anything is sent, so the audit records the value shown before
                ' this edit even if the write changes it.
                TempValue = DerLbl1.Text
                ' The conversion follows the current culture's number format.
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    ' F4ChannelNumber 0 always writes DerAddr1. Above 9, ZoneLoopComboBox1 picks
                    ' the pair: 0 gives DerAddr1, anything else gives DerAddr2. RuiOffset is added
                    ' in both cases, so with a DerAddr2 of 40 and a RuiOffset of 1000, the request
                    ' targets register 1040. Channels 1 to 9 have no address: the load error is
                    ' shown and nothing is sent.
                    If SetupInfoTemp.F4ChannelNumber = 0 Then

                        ' A count of 2 registers holds one 32-bit float. The read-back further
                        ' down uses the same address and count, so it returns exactly the pair
                        ' written here.
                        ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                        If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then

                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        Else

                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        End If
                    Else
                        MessageBox.Show("Tune DER Load Error")
                        Exit Sub
                    End If
                    ' Fills the data of the request just defined. This must happen before
                    ' UpdateOnce so that the new value, not stale data, goes out.
                    ComPort.set_Float(0, 0, NewValue)
                    ' Starts a single exchange. The loop below only counts polls of IsBusy, not
                    ' elapsed time.
                    ComPort.UpdateOnce(0)
                    Dim i As Integer = 0
                    ' Example with a TimeoutCount of 3: i goes 1, 2, 3, and on reaching 3 the
                    ' message is shown, CommError is set and the loop ends.
                    While ComPort.IsBusy(0) = True And i < MainStartup.TimeoutCount
                        i += 1
                        If i = MainStartup.TimeoutCount Then
                            ' The number at the front of each message identifies the handler and
                            ' phase. Odd numbers (241, 243 and so on) are the write wait, and even
                            ' numbers are the read-back wait of the same button.
                            MessageBox.Show("241-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    ' The flag is cleared whenever the count stopped short of TimeoutCount, which
                    ' includes the case where the loop was skipped with i at 0. So one earlier
                    ' failure does not block the next exchange.
                    If i < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    ' A result of 0 is taken as success. The read-back is only attempted after the
                    ' write was accepted, otherwise "Load Error" is shown and the label stays
                    ' unchanged.
                    If ComPort.GetResult(0) = 0 Then
                        If SetupInfoTemp.F4ChannelNumber = 0 Then

                            ' Repeats the write's address choice exactly, so the value shown
                            ' afterwards comes from the same register pair that was written.
                            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then

                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            Else

                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            End If
                        End If

                        ' Runs the read request just defined. get_Float below reads from the same
                        ' slot 0 buffer that this exchange fills.
                        ComPort.UpdateOnce(0)

                        ' Same poll-count wait as the write, with its own counter and message
                        ' number.
                        Dim j As Integer = 0
                        While ComPort.IsBusy(0) = True And j < MainStartup.TimeoutCount
                            j += 1
                            If j = MainStartup.TimeoutCount Then
                                MessageBox.Show("242-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If j < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        ' Only a successful read updates the label and the audit. A failed read
                        ' leaves the old text in place and shows "Tune DER Error".
                        If ComPort.GetResult(0) = 0 Then
                            ' Main hmi reading on form2, a global variable
                            DerLbl1.Text = String.Format("{0:0}", ComPort.get_Float(0, 0))
                            ' The label text comes from the "{0:0}" format, so a read-back of 12.6
                            ' is shown and audited as "13", and 0.4 as "0". The audit entry pairs
                            ' TempValue with that rounded text under the given description.
                            AddAudit.Controller(ControlMain, TempValue, DerLbl1.Text, "Change Heat Derivative 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune DER Error")
                        End If
                    Else
                        MessageBox.Show("Tune DER Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same write, wait, read-back and audit sequence as the first derivative button. The register
    ''' here is always DerAddr2 plus RuiOffset, with no channel or zone check.
    ''' </summary>
    Private Sub DerBtn2_Click(sender As System.Object, e As System.EventArgs) Handles DerBtn2.Click
        'Change the direct tune value from the display and compare it to the real value

        Try
            If IsLoaded = True Then
                Dim NewValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                ' Old text for the audit, taken from the second derivative label before any write.
                TempValue = DerLbl2.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then

                    ' Fixed address: DerAddr2 + RuiOffset for every channel setting. The read-back
                    ' below uses the same expression.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.set_Float(0, 0, NewValue)
                    ComPort.UpdateOnce(0)
                    Dim i As Integer = 0
                    While ComPort.IsBusy(0) = True And i < MainStartup.TimeoutCount
                        i += 1
                        If i = MainStartup.TimeoutCount Then
                            MessageBox.Show("243-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If i < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    If ComPort.GetResult(0) = 0 Then
                        ' Same pair as the write above, so the label reflects what the controller
                        ' now holds there.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)

                        ComPort.UpdateOnce(0)

                        Dim j As Integer = 0
                        While ComPort.IsBusy(0) = True And j < MainStartup.TimeoutCount
                            j += 1
                            If j = MainStartup.TimeoutCount Then
                                MessageBox.Show("244-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If j < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' Main hmi reading on form2, a global variable
                            DerLbl2.Text = String.Format("{0:0}", ComPort.get_Float(0, 0))
                            ' Records the rounded read-back against the earlier text under "Change
                            ' Heat Derivative 2".
                            AddAudit.Controller(ControlMain, TempValue, DerLbl2.Text, "Change Heat Derivative 2", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune DER Error")
                        End If
                    Else
                        MessageBox.Show("Tune DER Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence for the third derivative. Unlike the first two buttons, the address is
    ''' DerAddr3 alone, with no RuiOffset added.
    ''' </summary>
    Private Sub DirBtn3_Click(sender As System.Object, e As System.EventArgs) Handles DirBtn3.Click
        'Change the direct tune value from the display and compare it to the real value

        Try
            If IsLoaded = True Then
                Dim NewValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)


                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                TempValue = DerLbl3.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then

                    ' No RuiOffset here, so the pair is exactly DerAddr3 and the following
                    ' register.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr3, 2, MainStartup.UpdateRate0)
                    ComPort.set_Float(0, 0, NewValue)
                    ComPort.UpdateOnce(0)
                    Dim i As Integer = 0
                    While ComPort.IsBusy(0) = True And i < MainStartup.TimeoutCount
                        i += 1
                        If i = MainStartup.TimeoutCount Then
                            ' Message 245 marks a write timeout on this button. 246 below marks
                            ' its read-back timeout.
                            MessageBox.Show("245-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If i < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    If ComPort.GetResult(0) = 0 Then
                        ' Reads back the DerAddr3 pair without an offset, matching the write.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr3, 2, MainStartup.UpdateRate0)

                        ComPort.UpdateOnce(0)

                        Dim j As Integer = 0
                        While ComPort.IsBusy(0) = True And j < MainStartup.TimeoutCount
                            j += 1
                            If j = MainStartup.TimeoutCount Then
                                MessageBox.Show("246-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If j < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' Main hmi reading on form2, a global variable
                            DerLbl3.Text = String.Format("{0:0}", ComPort.get_Float(0, 0))
                            ' Audit description "Change Heat Derivative 3", recording TempValue
                            ' against the rounded read-back.
                            AddAudit.Controller(ControlMain, TempValue, DerLbl3.Text, "Change Heat Derivative 3", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune DER Error")
                        End If
                    Else
                        MessageBox.Show("Tune DER Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence for the fourth derivative, addressed at DerAddr4 with no RuiOffset and no
    ''' channel check.
    ''' </summary>
    Private Sub DirBtn4_Click(sender As System.Object, e As System.EventArgs) Handles DirBtn4.Click
        'Change the direct tune value from the display and compare it to the real value

        Try
            If IsLoaded = True Then
                Dim NewValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                ' Old text for the audit comes from the fourth derivative label.
                TempValue = DerLbl4.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then

                    ' Write target is DerAddr4 with a count of 2, one float.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr4, 2, MainStartup.UpdateRate0)
                    ComPort.set_Float(0, 0, NewValue)
                    ComPort.UpdateOnce(0)
                    Dim i As Integer = 0
                    While ComPort.IsBusy(0) = True And i < MainStartup.TimeoutCount
                        i += 1
                        If i = MainStartup.TimeoutCount Then
                            MessageBox.Show("247-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If i < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    If ComPort.GetResult(0) = 0 Then
                        ' The read-back uses the same DerAddr4 pair as the write.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DerAddr4, 2, MainStartup.UpdateRate0)

                        ComPort.UpdateOnce(0)

                        Dim j As Integer = 0
                        While ComPort.IsBusy(0) = True And j < MainStartup.TimeoutCount
                            j += 1
                            If j = MainStartup.TimeoutCount Then
                                MessageBox.Show("248-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If j < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' Main hmi reading on form2, a global variable
                            DerLbl4.Text = String.Format("{0:0}", ComPort.get_Float(0, 0))
                            ' Audit description "Change Heat Derivative 4".
                            AddAudit.Controller(ControlMain, TempValue, DerLbl4.Text, "Change Heat Derivative 4", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune DER Error")
                        End If
                    Else
                        MessageBox.Show("Tune DER Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same write, wait, read-back and audit sequence, applied to the dead band. The address is
    ''' chosen the same way as for the first derivative, using DeadBandAddr1 and DeadBandAddr2 plus
    ''' RuiOffset.
    ''' </summary>
    Private Sub DeadBandBtn1_Click(sender As System.Object, e As System.EventArgs) Handles DeadBandBtn1.Click
        'Change the direct tune value from the display and compare it to the real value

        Try
            If IsLoaded = True Then
                Dim NewValue As Single
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)


                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                ' Old dead band text, kept for the audit before the write.
                TempValue = DeadBandLbl1.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, NewValue) Then Keyboard1.Display1.Text = ""
                If Keyboard1.Display1.Text <> "" Then
                    ' F4ChannelNumber 0 always writes DeadBandAddr1. Above 9, ZoneLoopComboBox1
                    ' equal to 0 picks DeadBandAddr1 and any other value picks DeadBandAddr2.
                    ' RuiOffset is added to each. Channels 1 to 9 get the load error instead.
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DeadBandAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                        If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then

                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DeadBandAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        Else

                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DeadBandAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        End If
                    Else
                        MessageBox.Show("Tune DB Load Error")
                        Exit Sub
                    End If
                    ComPort.set_Float(0, 0, NewValue)
                    ComPort.UpdateOnce(0)
                    Dim i As Integer = 0
                    While ComPort.IsBusy(0) = True And i < MainStartup.TimeoutCount
                        i += 1
                        If i = MainStartup.TimeoutCount Then
                            ' Message 249 marks a dead band write timeout, and 250 below marks its
                            ' read-back timeout.
                            MessageBox.Show("249-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If i < MainStartup.TimeoutCount Then ControlMain.CommError = False

                    If ComPort.GetResult(0) = 0 Then
                        ' Mirrors the write's address choice so the read-back comes from the
                        ' written pair.
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DeadBandAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then

                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DeadBandAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            Else

                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.DeadBandAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            End If
                        End If

                        ComPort.UpdateOnce(0)

                        Dim j As Integer = 0
                        While ComPort.IsBusy(0) = True And j < MainStartup.TimeoutCount
                            j += 1
                            If j = MainStartup.TimeoutCount Then
                                MessageBox.Show("250-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        If j < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        ' Only a successful read-back updates the label. The display is rounded to
                        ' a whole number, like the derivative labels.
                        If ComPort.GetResult(0) = 0 Then
                            ' Main hmi reading on form2, a global variable
                            DeadBandLbl1.Text = String.Format("{0:0}", ComPort.get_Float(0, 0))
                            ' Audit description "Change Dead Band 1". The new value recorded is
                            ' the rounded label text, not the typed value.
                            AddAudit.Controller(ControlMain, TempValue, DeadBandLbl1.Text, "Change Dead Band 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            MessageBox.Show("Tune DB Error")
                        End If
                    Else
                        ' "DB" messages distinguish dead band failures from the "DER" derivative
                        ' ones. "Load Error" means the write itself failed.
                        MessageBox.Show("Tune DB Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
