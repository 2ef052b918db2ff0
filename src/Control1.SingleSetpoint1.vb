Partial Public Class Control1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever SingleSPCkBx1 is ticked or cleared. The flow is: optional re-login; write the
    ''' new mode to the controller register CascadeSingleSPAddr1 + RuiOffset; wait for the port to
    ''' finish; rename chart series and labels on several forms to match the mode; then record an
    ''' audit entry. Which register values, names and label texts are used depends on
    ''' SetupInfoTemp.F4ChannelNumber: 0, 1 to 3, or any other value.
    ''' </summary>
    Private Sub SingleSPCkBx1_CheckedChanged(sender As Object, e As EventArgs) Handles SingleSPCkBx1.CheckedChanged


        ' Runs on every change, before the IsLoaded check and outside the Try. It therefore runs
        ' even when the handler later exits early, and any exception it raises reaches the caller
        ' instead of the empty Catch at the end.
        Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph,
                 PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        Try

            ' While IsLoaded is False the handler returns at once. Setting the box during setup
            ' therefore writes nothing to the controller and records no audit entry.
            If IsLoaded = False Then
                Exit Sub
            Else
                ' The login dialog is modal, so nothing below runs until the user closes it.
                If MainStartup.Menus.ReAuthenticationCkBx = True Then
                    Login1.ShowDialog()
                End If

                ' The operands are joined with And/Or rather than AndAlso/OrElse, so every operand
                ' is evaluated. Login1.DialogResult is read even when re-authentication is off and
                ' the dialog was never shown. With re-authentication off, the right-hand operand
                ' alone lets the change through.
                If ((Login1.DialogResult = System.Windows.Forms.DialogResult.OK And MainStartup.LoginFlag = True)) Or (MainStartup.Menus.ReAuthenticationCkBx = False) Then


                    ' TempValue holds the state before the click, as text, for the audit call at
                    ' the end. Example: the user ticks the box, so Checked is now True and
                    ' TempValue becomes "False". The audit then records "False" → "True".
                    If SingleSPCkBx1.Checked = False Then
                        TempValue = "True"
                    Else
                        TempValue = "False"
                    End If

                    ' With no setup object there is no controller write and no relabelling, but
                    ' Login1 is still disposed below.
                    If SetupInfoTemp Is Nothing = False Then

                        ' Channel 0 writes 63 or 62 and sends the frame inside each branch.
                        ' Channels 1 to 3 write 1 or 0 and send once after the branches. Any other
                        ' channel number, including negatives, writes nothing here.
                        If SetupInfoTemp.F4ChannelNumber = 0 Then

                            If SingleSPCkBx1.Checked = True Then
                                Try
                                    ' Slot 0 is configured as a single-register write. The target
                                    ' is the network address narrowed to Short, and the register
                                    ' number is the base address plus the per-unit offset; a base
                                    ' of 100 with offset 2 targets register 102. An out-of-range
                                    ' address makes CType throw, and the empty Catch then skips
                                    ' both the value and the send.
                                    ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), ControlMain.CascadeSingleSPAddr1 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                    ' The value staged for a ticked box is 63. The read-back below
                                    ' maps 63 back to ticked and 62 to cleared.
                                    ComPort.Register(0, 0) = 63
                                    ComPort.UpdateOnce(0)
                                Catch
                                End Try


                                '**************************************************************************************************************


                                Dim i As Integer = 0

                                ' Polls IsBusy until the send finishes, TimeoutCount polls pass,
                                ' or CommError is set. And is not short-circuiting, so IsBusy is
                                ' called on every test. With TimeoutCount = 3 and the port still
                                ' busy, i goes 1, 2, 3; at 3 the message shows, CommError becomes
                                ' True and the loop ends.
                                While ComPort.IsBusy(0) And i < MainStartup.TimeoutCount And ControlMain.CommError = False
                                    i = i + 1
                                    If i = MainStartup.TimeoutCount Then
                                        MessageBox.Show("109-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                End While

                                ' Reaching here with i below the limit means the port went idle in
                                ' time, so the flag is cleared. If CommError was already True on
                                ' entry, the loop never ran, i stayed 0, and this line also clears
                                ' it.
                                If i < MainStartup.TimeoutCount Then
                                    ControlMain.CommError = False
                                End If

                            Else

                                Try
                                    ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), ControlMain.CascadeSingleSPAddr1 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                    ' For a cleared box, 62 is staged instead. On a timely finish,
                                    ' the check after the wait loop also sets SingleSP1 to False.
                                    ComPort.Register(0, 0) = 62
                                    ComPort.UpdateOnce(0)
                                Catch
                                End Try


                                Dim i As Integer = 0

                                While ComPort.IsBusy(0) And i < MainStartup.TimeoutCount And ControlMain.CommError = False
                                    i = i + 1
                                    If i = MainStartup.TimeoutCount Then
                                        MessageBox.Show("110-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                End While

                                ' Only a send that finished before the limit clears CommError and
                                ' records dual-setpoint mode in SingleSP1.
                                If i < MainStartup.TimeoutCount Then
                                    ControlMain.CommError = False
                                    ControlMain.SingleSP1 = False
                                End If

                            End If

                            ''************************************************************************************************************


                            Dim j As Integer = 0

                            ' A second wait on the same slot. It returns almost at once if the
                            ' branch's own loop already saw the port go idle. It uses its own
                            ' error number, 111, so a timeout here can be told apart.
                            While ComPort.IsBusy(0) And j < MainStartup.TimeoutCount And ControlMain.CommError = False
                                j = j + 1
                                If j = MainStartup.TimeoutCount Then
                                    MessageBox.Show("111-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            End While

                            If j < MainStartup.TimeoutCount Then
                                ControlMain.CommError = False
                            End If


                            ' Register(0, 0) holds whatever was last staged in slot 0. It is
                            ' normally the value written above, so the box and SingleSP1 are set
                            ' to agree with it. Setting Checked to the value it already has raises
                            ' no new CheckedChanged, so this does not re-enter the handler. Any
                            ' value other than 62 or 63 leaves both unchanged.
                            Select Case ComPort.Register(0, 0)
                                Case 62
                                    SingleSPCkBx1.Checked = False
                                    ControlMain.SingleSP1 = False
                                Case 63
                                    SingleSPCkBx1.Checked = True
                                    ControlMain.SingleSP1 = True
                            End Select

                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then

                            ' Channels 1 to 3 use the same register address but stage 1 for ticked
                            ' and 0 for cleared. No UpdateOnce runs inside either branch.
                            If SingleSPCkBx1.Checked = True Then
                                Try
                                    ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), ControlMain.CascadeSingleSPAddr1 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = 1
                                Catch
                                End Try


                                Dim i As Integer = 0

                                While ComPort.IsBusy(0) And i < MainStartup.TimeoutCount And ControlMain.CommError = False
                                    i = i + 1
                                    If i = MainStartup.TimeoutCount Then
                                        MessageBox.Show("112-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                        ControlMain.CommError = True
                                    End If
                                End While

                                ' SingleSP1 is set after the send below rather than here.
                                If i < MainStartup.TimeoutCount Then
                                    ControlMain.CommError = False
                                End If

                            Else

                                Try
                                    ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), ControlMain.CascadeSingleSPAddr1 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = 0
                                Catch
                                End Try

                            End If

                            ' A single send serves both branches above, so the frame goes out
                            ' whichever value was staged.
                            ComPort.UpdateOnce(0)


                            Dim j As Integer = 0

                            ' Waits for the send started by UpdateOnce just above. The wait inside
                            ' the ticked branch ran before any send was started on this path.
                            While ComPort.IsBusy(0) And j < MainStartup.TimeoutCount And ControlMain.CommError = False
                                j = j + 1
                                If j = MainStartup.TimeoutCount Then
                                    MessageBox.Show("113-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            End While

                            If j < MainStartup.TimeoutCount Then
                                ControlMain.CommError = False
                            End If


                            Dim k As Integer = 0

                            ' A further wait with error number 114. When it ends before the limit
                            ' it clears CommError and sets SingleSP1 to match the box.
                            While ComPort.IsBusy(0) And k < MainStartup.TimeoutCount And ControlMain.CommError = False
                                k = k + 1
                                If k = MainStartup.TimeoutCount Then
                                    MessageBox.Show("114-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            End While

                            If k < MainStartup.TimeoutCount Then
                                ControlMain.CommError = False
                                ControlMain.SingleSP1 = SingleSPCkBx1.Checked
                            End If

                        End If


                        ''*******************************************************************************

                        If SetupInfoTemp.F4ChannelNumber = 0 Then

                            If SingleSPCkBx1.Checked = True Then

                                ' PV1Number picks which of the four group-box and data-log
                                ' checkbox sets is renamed; a value outside 1 to 4 renames none of
                                ' them. In ticked mode the ProfileEditor group box takes the inner
                                ' cascade name, while the data-log checkboxes keep the PV name
                                ' with a second line added by vbCrLf.
                                Select Case SetupInfoTemp.PV1Number

                                    Case 1
                                        ProfileEditor.ControlGrpBx1.Text = CType(SetupInfoTemp.CASInnerName1, String)

                                        DataLogSetup.TargetSPCkBx.Text = SetupInfoTemp.PV1Name & vbCrLf & "Target SP"
                                        DataLogSetup.CurrentSPCkBx.Text = SetupInfoTemp.PV1Name & vbCrLf & "Current SP"

                                    Case 2
                                        ProfileEditor.ControlGrpBx2.Text = CType(SetupInfoTemp.CASInnerName1, String)

                                        DataLogSetup.TargetSPCkBx2.Text = SetupInfoTemp.PV2Name & vbCrLf & "Target SP"
                                        DataLogSetup.CurrentSPCkBx2.Text = SetupInfoTemp.PV2Name & vbCrLf & "Current SP"

                                    Case 3
                                        ProfileEditor.ControlGrpBx3.Text = CType(SetupInfoTemp.CASInnerName1, String)

                                        DataLogSetup.TargetSPCkBx3.Text = SetupInfoTemp.PV3Name & vbCrLf & "Target SP"
                                        DataLogSetup.CurrentSPCkBx3.Text = SetupInfoTemp.PV3Name & vbCrLf & "Current SP"

                                    Case 4
                                        ProfileEditor.ControlGrpBx4.Text = CType(SetupInfoTemp.CASInnerName1, String)

                                        DataLogSetup.TargetSPCkBx4.Text = SetupInfoTemp.PV4Name & vbCrLf & "Target SP"
                                        DataLogSetup.CurrentSPCkBx4.Text = SetupInfoTemp.PV4Name & vbCrLf & "Current SP"

                                End Select


                                Try

                                    ' The null-conditional operator skips each call when
                                    ' ChartManager is Nothing. Inside the Try, an exception in one
                                    ' rename skips the renames after it, and the labels below are
                                    ' still updated.
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Current SP", ControlMain.CascadeSecInput1 & " Current SP")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint", ControlMain.CascadeSecInput1 & " Current SP")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", ControlMain.CascadeSecInput1 & " Heat PWR")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Cool PWR", ControlMain.CascadeSecInput1 & " Cool PWR")

                                Catch

                                End Try

                                ' Outside the Try, so an exception here reaches the outer Catch
                                ' and stops every later step, including the audit entry.
                                ' RampEnabled1 chooses between the "Target SP" and "Setpoint"
                                ' suffixes.
                                If ControlMain.RampEnabled1 = True Then
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadeSecInput1 & " Target SP")
                                Else
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadeSecInput1 & " Setpoint")
                                End If

                                ' Keeps the label's current suffix and swaps only its prefix.
                                ' Example: "Zone A Target SP" becomes CascadeSecInput1 & " Target
                                ' SP"; any text without "Target SP" becomes CascadeSecInput1 & "
                                ' Setpoint".
                                If SetupGraph.SPLabel1.Text.Contains("Target SP") Then

                                    SetupGraph.SPLabel1.Text = ControlMain.CascadeSecInput1 & " Target SP"
                                Else

                                    SetupGraph.SPLabel1.Text = ControlMain.CascadeSecInput1 & " Setpoint"
                                End If

                                SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"
                                SetupGraph.PIDCurSP1.Text = ControlMain.CascadeSecInput1 & " Current SP"
                                SetupGraph.PID1Heat.Text = ControlMain.CascadeSecInput1 & " Heat PWR"
                                SetupGraph.PID1Cool.Text = ControlMain.CascadeSecInput1 & " Cool PWR"
                                Tolerance.TolGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"


                                ' Only the ticked branch on channel 0 sets ControlLoopName1; the
                                ' cleared branch leaves its earlier value.
                                ControlMain.ControlLoopName1 = CType(SetupInfoTemp.ZoneName1, String)

                                ' Uses the same suffix rule as SetupGraph.SPLabel1, but on the
                                ' main screen's label.
                                If ControlMain.SPLbl1.Text.Contains("Target SP") Then

                                    ControlMain.SPLbl1.Text = ControlMain.CascadeSecInput1 & " Target SP"
                                Else

                                    ControlMain.SPLbl1.Text = ControlMain.CascadeSecInput1 & " Setpoint"
                                End If


                                ControlMain.CurSPLbl1.Text = ControlMain.CascadeSecInput1 & " Current SP"
                                ControlMain.PIDHeatLbl1.Text = ControlMain.CascadeSecInput1 & " Heat PWR"
                                ControlMain.PIDCoolLbl1.Text = ControlMain.CascadeSecInput1 & " Cool PWR"


                            Else

                                ' The cleared, dual-setpoint case restores the plain PV names. It
                                ' uses PVnName for both the ProfileEditor group box and the
                                ' data-log checkboxes.
                                Select Case SetupInfoTemp.PV1Number
                                    Case 1
                                        ProfileEditor.ControlGrpBx1.Text = CType(SetupInfoTemp.PV1Name, String)

                                        DataLogSetup.TargetSPCkBx.Text = CType(SetupInfoTemp.PV1Name & vbCrLf & "Target SP", String)
                                        DataLogSetup.CurrentSPCkBx.Text = CType(SetupInfoTemp.PV1Name & vbCrLf & "Current SP", String)
                                    Case 2
                                        ProfileEditor.ControlGrpBx2.Text = CType(SetupInfoTemp.PV2Name, String)
                                        DataLogSetup.TargetSPCkBx2.Text = CType(SetupInfoTemp.PV2Name & vbCrLf & "Target SP", String)
                                        DataLogSetup.CurrentSPCkBx2.Text = CType(SetupInfoTemp.PV2Name & vbCrLf & "Current SP", String)
                                    Case 3
                                        ProfileEditor.ControlGrpBx3.Text = CType(SetupInfoTemp.PV3Name, String)
                                        DataLogSetup.TargetSPCkBx3.Text = CType(SetupInfoTemp.PV3Name & vbCrLf & "Target SP", String)
                                        DataLogSetup.CurrentSPCkBx3.Text = CType(SetupInfoTemp.PV3Name & vbCrLf & "Current SP", String)
                                    Case 4
                                        ProfileEditor.ControlGrpBx4.Text = CType(SetupInfoTemp.PV4Name, String)
                                        DataLogSetup.TargetSPCkBx4.Text = CType(SetupInfoTemp.PV4Name & vbCrLf & "Target SP", String)
                                        DataLogSetup.CurrentSPCkBx4.Text = CType(SetupInfoTemp.PV4Name & vbCrLf & "Current SP", String)

                                End Select


                                Try
                                    ' Mirrors the ticked branch, but prefixes the series names
                                    ' with the primary input CascadePriInput1 instead of the
                                    ' secondary input.
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Current SP", ControlMain.CascadePriInput1 & " Current SP")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint", ControlMain.CascadePriInput1 & " Current SP")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", ControlMain.CascadePriInput1 & " Heat PWR")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Cool PWR", ControlMain.CascadePriInput1 & " Cool PWR")
                                Catch

                                End Try

                                If ControlMain.RampEnabled1 = True Then
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadePriInput1 & " Target SP")
                                Else
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadePriInput1 & " Setpoint")
                                End If

                                If SetupGraph.SPLabel1.Text.Contains("Target SP") Then
                                    SetupGraph.SPLabel1.Text = ControlMain.CascadePriInput1 & " Target SP"
                                Else
                                    SetupGraph.SPLabel1.Text = ControlMain.CascadePriInput1 & " Setpoint"
                                End If


                                SetupGraph.PIDCurSP1.Text = ControlMain.CascadePriInput1 & " Current SP"
                                SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"
                                SetupGraph.PID1Heat.Text = ControlMain.CascadePriInput1 & " Heat PWR"
                                SetupGraph.PID1Cool.Text = ControlMain.CascadePriInput1 & " Cool PWR"
                                Tolerance.TolGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"

                                If ControlMain.SPLbl1.Text.Contains("Target SP") Then
                                    ControlMain.SPLbl1.Text = ControlMain.CascadePriInput1 & " Target SP"
                                Else
                                    ControlMain.SPLbl1.Text = ControlMain.CascadePriInput1 & " Setpoint"
                                End If

                                ControlMain.CurSPLbl1.Text = ControlMain.CascadePriInput1 & " Current SP"
                                ControlMain.PIDHeatLbl1.Text = ControlMain.CascadePriInput1 & " Heat PWR"
                                ControlMain.PIDCoolLbl1.Text = ControlMain.CascadePriInput1 & " Cool PWR"
                            End If

                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then


                            ' On channels 1 to 3 the setpoint texts always end in " Setpoint",
                            ' with no "Target SP" check. The setpoint, heat and cool series are
                            ' named from ZoneName1 when ticked and ZoneName3 when cleared, while
                            ' the current-setpoint series and tolerance texts use the cascade
                            ' inputs.
                            If SingleSPCkBx1.Checked = True Then

                                Try

                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", SetupInfoTemp.ZoneName1 & " Setpoint")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", SetupInfoTemp.ZoneName1 & " Heat PWR")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Cool PWR", SetupInfoTemp.ZoneName1 & " Cool PWR")

                                    ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint", ControlMain.CascadeSecInput1 & " Current SP")

                                Catch

                                End Try

                                SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"
                                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Setpoint"
                                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Heat PWR"
                                SetupGraph.PID1Cool.Text = SetupInfoTemp.ZoneName1 & " " & "Cool PWR"

                                ' Only channels 1 to 3 rename PIDGrpBx1; channel 0 and the other
                                ' channels leave it as it is.
                                SetupGraph.PIDGrpBx1.Text = ControlMain.CascadeSecInput1 & " Control Loop"
                                Tolerance.TolGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"
                                ControlMain.ControlLoopName1 = CType(SetupInfoTemp.ZoneName1, String)

                                ControlMain.SPLbl1.Text = ControlMain.CascadeSecInput1 & " Setpoint"
                                ControlMain.CurSPLbl1.Text = ControlMain.CascadeSecInput1 & " Current SP"
                                ControlMain.PIDHeatLbl1.Text = ControlMain.CascadeSecInput1 & " Heat PWR"
                                ControlMain.PIDCoolLbl1.Text = ControlMain.CascadeSecInput1 & " Cool PWR"



                            Else

                                ' The cleared branch leaves ControlLoopName1 unchanged, as on
                                ' channel 0.
                                Try
                                    ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint", ControlMain.CascadePriInput1 & " Current SP")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", SetupInfoTemp.ZoneName3 & " Setpoint")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", SetupInfoTemp.ZoneName3 & " Heat PWR")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Cool PWR", SetupInfoTemp.ZoneName3 & " Cool PWR")
                                Catch

                                End Try


                                SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"
                                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName3 & " " & "Setpoint"
                                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName3 & " " & "Heat PWR"
                                SetupGraph.PID1Cool.Text = SetupInfoTemp.ZoneName3 & " " & "Cool PWR"

                                SetupGraph.PIDGrpBx1.Text = ControlMain.CascadePriInput1 & " Control Loop"

                                ControlMain.SPLbl1.Text = ControlMain.CascadePriInput1 & " Setpoint"
                                ControlMain.CurSPLbl1.Text = ControlMain.CascadePriInput1 & " Current SP"
                                ControlMain.PIDHeatLbl1.Text = ControlMain.CascadePriInput1 & " Heat PWR"
                                ControlMain.PIDCoolLbl1.Text = ControlMain.CascadePriInput1 & " Cool PWR"
                                Tolerance.TolGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"
                            End If

                        Else

                            ' Covers channel numbers 4 and above and negatives. No register was
                            ' written for these, so SingleSP1 is set directly in each branch
                            ' rather than after a port wait. CurSPLbl1 is not renamed on this
                            ' path.
                            If SingleSPCkBx1.Checked = True Then

                                Try

                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", SetupInfoTemp.ZoneName2 & " Setpoint")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", SetupInfoTemp.ZoneName2 & " Heat PWR")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Cool PWR", SetupInfoTemp.ZoneName2 & " Cool PWR")

                                    ' On this path the current-setpoint series gets the suffix "
                                    ' Profile Current SP" rather than " Current SP".
                                    ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint", ControlMain.CascadeSecInput1 & " Profile Current SP")
                                Catch

                                End Try

                                ' Set before the label updates, so it already holds the new mode
                                ' even if a later line throws into the outer Catch.
                                ControlMain.SingleSP1 = True

                                SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"
                                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName2 & " " & "Setpoint"
                                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName2 & " " & "Heat PWR"
                                SetupGraph.PID1Cool.Text = SetupInfoTemp.ZoneName2 & " " & "Cool PWR"

                                ControlMain.ControlLoopName1 = CType(SetupInfoTemp.ZoneName2, String)
                                ControlMain.SPLbl1.Text = ControlMain.CascadeSecInput1 & " Setpoint"
                                ControlMain.PIDHeatLbl1.Text = ControlMain.CascadeSecInput1 & " Heat PWR"
                                ControlMain.PIDCoolLbl1.Text = ControlMain.CascadeSecInput1 & " Cool PWR"
                                Tolerance.TolGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"

                            Else

                                ' The cleared branch here names series from ZoneName1, while the
                                ' ticked branch above used ZoneName2.
                                Try
                                    ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint", ControlMain.CascadePriInput1 & " Profile Current SP")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", SetupInfoTemp.ZoneName1 & " Setpoint")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", SetupInfoTemp.ZoneName1 & " Heat PWR")
                                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Cool PWR", SetupInfoTemp.ZoneName1 & " Cool PWR")

                                Catch

                                End Try


                                SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"
                                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Setpoint"
                                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Heat PWR"
                                SetupGraph.PID1Cool.Text = SetupInfoTemp.ZoneName1 & " " & "Cool PWR"
                                ControlMain.SPLbl1.Text = ControlMain.CascadePriInput1 & " Setpoint"

                                ControlMain.PIDHeatLbl1.Text = ControlMain.CascadePriInput1 & " Heat PWR"
                                ControlMain.PIDCoolLbl1.Text = ControlMain.CascadePriInput1 & " Cool PWR"
                                Tolerance.TolGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"
                                ' Set last in this branch, so an exception in any label update
                                ' above leaves SingleSP1 at its previous value.
                                ControlMain.SingleSP1 = False
                            End If


                        End If

                        ' Runs on every path inside the SetupInfoTemp check, even after a
                        ' communications timeout or when no register was written. The parameter
                        ' text always uses ZoneName1, whatever the channel. The old and new values
                        ' come from TempValue and the box's final Checked state, which the
                        ' read-back on channel 0 may have reset.
                        AddAudit.Controller(ControlMain, TempValue, SingleSPCkBx1.Checked.ToString, "Single Setpoint CheckBox " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)

                    End If
                    ' Login1 is disposed whether or not the dialog was shown in this call.
                    Login1.Dispose()
                Else
                    ' Reached only when re-authentication is on and the login did not return OK
                    ' with LoginFlag set. The box is returned to its previous state without
                    ' raising this handler again.
                    MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                    RemoveHandler SingleSPCkBx1.CheckedChanged, AddressOf SingleSPCkBx1_CheckedChanged
                    SingleSPCkBx1.Checked = Not SingleSPCkBx1.Checked
                    AddHandler SingleSPCkBx1.CheckedChanged, AddressOf SingleSPCkBx1_CheckedChanged
                    Login1.Dispose()
                End If
            End If
        Catch
        End Try


    End Sub

End Class
