Partial Public Class Tune
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the setup in a fixed order: theme, scaling, filling the fields, InitTune, enabling
    ''' comms and finally the tab layout. An exception at any step skips the remaining steps,
    ''' including setting IsLoaded, and is shown in a message.
    ''' </summary>
    Private Sub Tune_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Apply theme before anything else
            ThemeManager.ApplyTheme(Me, Nothing)
            FormScaler.ScaleForm(Me)

            ' Check if the OS is Windows 7 (version 6.1)
            Dim osVersion = Environment.OSVersion.Version
            Dim isWindows7 = osVersion.Major = 6 And osVersion.Minor = 1

            ' Condition to check if display scaling is high or OS is Windows 7
            Dim shouldEnlargeLabel As Boolean = isWindows7 Or MainStartup.Menus.DisplayScale = True

            ' Receives the form's caption and this form's fields; ComPort, SetupInfoTemp and
            ' ControlMain are used from here on, so this call must come before the lines that
            ' follow.
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' InitTune.Display and TuneComs.Enable get SetupInfoTemp and ComPort as they stand
            ' after the call above.
            InitTune.Display(SetupInfoTemp, ComPort, Me, ControlMain)
            TuneComs.Enable(ComPort, SetupInfoTemp)
            ' The tab layout is built after InitTune.Display, so the panel titles and label texts
            ' set there are what remain visible.
            UpdateTabVisibility() ' Update tab visibility based on configuration
            ' Because it is the last step, a failure anywhere above leaves the Heat PB button
            ' inactive.
            IsLoaded = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the tab strip from the LoopConfiguration derived from SetupInfoTemp. Pages are
    ''' cleared and then re-added in loop order 1 to 4, so tab order always follows loop number; for
    ''' example, with loops 1 and 3 enabled, index 0 holds TabPage1 and index 1 holds TabPage3. An
    ''' empty input name leaves that page's existing texts untouched.
    ''' </summary>
    Private Sub UpdateTabVisibility()
        Try
            ' Get configuration from the control loop logic
            Dim config As LoopConfiguration = LoopConfiguration.ConfigureControlLoops(SetupInfoTemp)

            ' Clear all existing tabs
            TuneTabControl.TabPages.Clear()

            ' Configure Loop 1 (PIDGrpBx1)
            If config.Loop1Enabled Then
                ' The page object stays the same when it is re-added, so its controls and values
                ' survive a rebuild.
                TuneTabControl.TabPages.Add(TabPage1)

                ' Set tab title to primary input name
                If Not String.IsNullOrEmpty(config.Loop1PrimaryInput) Then
                    ' The same name goes on the tab, the panel title and, with a colon appended,
                    ' the zone label; for example, "Temp" gives the label "Temp:".
                    TabPage1.Text = config.Loop1PrimaryInput
                    ' Update group box title with primary input
                    PIDGrpBx1.TitleText = config.Loop1PrimaryInput
                    ' Update Zone1Lbl with primary input
                    Zone1Lbl.Text = config.Loop1PrimaryInput & ":"
                End If

                ' Show/hide outer PID group for cascade
                OuterPIDGrpBx1.Visible = config.Loop1IsCascade
                ' The outer PID panel and the cascade range panel always appear or hide together
                ' on the Loop1IsCascade flag.
                CascadeRangeGrpBx1.Visible = config.Loop1IsCascade

                ' Configure inner PID group with secondary input (for cascade) or loop input
                If config.Loop1IsCascade Then
                    ' In cascade mode: Inner PID uses secondary input, Outer PID uses primary input
                    If Not String.IsNullOrEmpty(config.Loop1SecondaryInput) Then
                        ' In cascade, the inner panel carries the secondary input and the outer
                        ' panel the primary input; for example, a secondary input of "Flow" gives
                        ' the title "Flow PID".
                        InnerPIDGrpBx1.TitleText = config.Loop1SecondaryInput & " PID"
                    End If
                    ' Set outer PID title to primary input
                    If Not String.IsNullOrEmpty(config.Loop1PrimaryInput) Then
                        OuterPIDGrpBx1.TitleText = config.Loop1PrimaryInput & " PID"
                    End If
                Else
                    ' In non-cascade mode: Inner PID uses primary input
                    If Not String.IsNullOrEmpty(config.Loop1PrimaryInput) Then
                        ' Without cascade, only the inner panel is titled, with the primary input;
                        ' the outer panel is hidden at this point anyway.
                        InnerPIDGrpBx1.TitleText = config.Loop1PrimaryInput & " PID"
                    End If
                End If
            End If

            ' Configure Loop 2 (PIDGrpBx2)
            If config.Loop2Enabled Then
                ' Loop 2 follows the same steps as loop 1, using its own panels and its own
                ' cascade flag.
                TuneTabControl.TabPages.Add(TabPage2)

                ' Set tab title to primary input name
                If Not String.IsNullOrEmpty(config.Loop2PrimaryInput) Then
                    TabPage2.Text = config.Loop2PrimaryInput
                    ' Update group box title with primary input
                    PIDGrpBx2.TitleText = config.Loop2PrimaryInput
                    ' Update Zone2Lbl with primary input
                    Zone2Lbl.Text = config.Loop2PrimaryInput & ":"
                End If

                ' Show/hide outer PID group for cascade
                OuterPIDGrpBx2.Visible = config.Loop2IsCascade
                CascadeRangeGrpBx2.Visible = config.Loop2IsCascade

                ' Configure inner PID group with secondary input (for cascade) or loop input
                If config.Loop2IsCascade Then
                    ' In cascade mode: Inner PID uses secondary input, Outer PID uses primary input
                    If Not String.IsNullOrEmpty(config.Loop2SecondaryInput) Then
                        InnerPIDGrpBx2.TitleText = config.Loop2SecondaryInput & " PID"
                    End If
                    ' Set outer PID title to primary input
                    If Not String.IsNullOrEmpty(config.Loop2PrimaryInput) Then
                        OuterPIDGrpBx2.TitleText = config.Loop2PrimaryInput & " PID"
                    End If
                Else
                    ' In non-cascade mode: Inner PID uses primary input
                    If Not String.IsNullOrEmpty(config.Loop2PrimaryInput) Then
                        InnerPIDGrpBx2.TitleText = config.Loop2PrimaryInput & " PID"
                    End If
                End If
            End If

            ' Configure Loop 3 (PIDGrpBx3)
            If config.Loop3Enabled Then
                ' Loops 3 and 4 get no cascade handling here; only the tab, group title and zone
                ' label are renamed.
                TuneTabControl.TabPages.Add(TabPage3)

                ' Set tab title to primary input name
                If Not String.IsNullOrEmpty(config.Loop3PrimaryInput) Then
                    TabPage3.Text = config.Loop3PrimaryInput
                    ' Update group box title with primary input
                    PIDGrpBx3.TitleText = config.Loop3PrimaryInput
                    ' Update Zone3Lbl with primary input
                    Zone3Lbl.Text = config.Loop3PrimaryInput & ":"
                End If

            End If

            ' Configure Loop 4 (PIDGrpBx4)
            If config.Loop4Enabled Then
                TuneTabControl.TabPages.Add(TabPage4)

                ' Set tab title to primary input name
                If Not String.IsNullOrEmpty(config.Loop4PrimaryInput) Then
                    TabPage4.Text = config.Loop4PrimaryInput
                    ' Update group box title with primary input
                    PIDGrpBx4.TitleText = config.Loop4PrimaryInput
                    ' Update Zone4Lbl with primary input
                    Zone4Lbl.Text = config.Loop4PrimaryInput & ":"
                End If

            End If

            ' Select first tab if any tabs exist
            If TuneTabControl.TabPages.Count > 0 Then
                ' Picks the lowest-numbered enabled loop. When no loop is enabled, the tab control
                ' stays empty and no page is selected.
                TuneTabControl.SelectedIndex = 0
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reads a value from the Keyboard1 dialog, writes it as a 32-bit float over two registers, and
    ''' then reads the same registers back. The label and the audit entry show the value read back
    ''' from the controller rather than the typed value.
    ''' </summary>
    Private Sub HeatPBBtn1_Click(sender As Object, e As EventArgs) Handles HeatPBBtn1.Click
        Try
            If IsLoaded Then
                Dim Data As Single
                ' Refreshes the fields before the transfer, so that the current SetupInfoTemp and
                ' ControlMain select the address.
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                ' The display is cleared before the dialog opens, so an empty result after it
                ' closes means nothing was entered.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                ' Taken after the dialog closes but before any transfer; the label itself changes
                ' only once the read-back succeeds.
                TempValue = HeatPBLbl1.Text
                If Not Single.TryParse(Keyboard1.Display1.Text, Data) Then Keyboard1.Display1.Text = ""
                ' Nothing is sent when the entry is empty.
                If Keyboard1.Display1.Text <> "" Then

                    ' The register is HeatPBAddr1 plus RuiOffset when the channel number is 0, or
                    ' when it is above 9 and ZoneLoopComboBox1 is 0. For other values above 9 it
                    ' is HeatPBAddr2 plus RuiOffset. For example, HeatPBAddr1 = 100 and RuiOffset
                    ' = 0 give registers 100 and 101. Channel numbers 1 to 9 match neither branch,
                    ' so nothing is sent and the load error is shown.
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HeatPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                        If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HeatPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        Else
                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HeatPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        End If
                    Else
                        MessageBox.Show("Tune PB Load Error")
                        Exit Sub
                    End If

                    ' The float is placed in slot 0 after the command is defined; UpdateOnce then
                    ' sends that one transfer.
                    ComPort.Float(0, 0) = Data
                    ComPort.UpdateOnce(0)
                    Dim Attempt As Integer = 0
                    ' Waits for the transfer by counting loop passes up to TimeoutCount. Reaching
                    ' the limit shows error 217 and sets CommError, whatever CommError held before.
                    Do While ComPort.IsBusy(0) And Attempt < MainStartup.TimeoutCount
                        Attempt += 1
                        If Attempt = MainStartup.TimeoutCount Then
                            MessageBox.Show("217-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If Attempt < MainStartup.TimeoutCount Then ControlMain.CommError = False
                    ' A result of 0 counts as success; any other result skips the read-back and
                    ' shows the load error.
                    If ComPort.GetResult(0) = 0 Then

                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            ' The read uses the same address choice as the write, so the value
                            ' that comes back is the one just written.
                            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HeatPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HeatPBAddr1 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            Else
                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HeatPBAddr2 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                            End If
                        End If
                        ComPort.UpdateOnce(0)
                        Dim Attempt1 As Integer = 0
                        ' Same bounded wait as for the write, but it reports error 218.
                        Do While ComPort.IsBusy(0) And Attempt1 < MainStartup.TimeoutCount
                            Attempt1 += 1
                            If Attempt1 = MainStartup.TimeoutCount Then
                                MessageBox.Show("218-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If Attempt1 < MainStartup.TimeoutCount Then ControlMain.CommError = False
                        If ComPort.GetResult(0) = 0 Then
                            ' The "{0:0}" format rounds to a whole number, so 12.6 read back is
                            ' shown as "13".
                            HeatPBLbl1.Text = String.Format("{0:0}", ComPort.Float(0, 0))
                            ' The audit entry pairs the label text from before the change with the
                            ' rounded value now shown.
                            AddAudit.Controller(ControlMain, TempValue, HeatPBLbl1.Text, "Change Heat PB 1", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            ' Reached when the write succeeded but the read-back failed; the label
                            ' and the audit keep the old value.
                            MessageBox.Show("Tune PB Error")
                        End If
                    Else
                        ' The write itself failed, so there is no read-back and no audit entry.
                        MessageBox.Show("Tune PB Load Error")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
