Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Moves Zone 4 and the setpoint series of its loop between axes. Index 0 chooses axis 0, and
    ''' any other index, including -1 with nothing selected, chooses axis 1. The loop is read from
    ''' SetupInfoTemp.ZoneLoopComboBox4 at the moment of the change, so series placed earlier stay
    ''' where they are if the loop setting changes later.
    ''' </summary>
    Private Sub AxisComboBox4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxisComboBox4.SelectedIndexChanged
        If IsLoaded = False Then Return
        ' Any exception inside the block is caught and discarded. A failing call therefore skips
        ' the remaining steps, including storing AxisSelect4, and shows no message.
        Try
            ' Order matters: ControlMain and SetupInfoTemp are read only after this call returns.
            ' The call receives every field together with the form's title.
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' Without a main window nothing is moved, and AxisSelect4 is not stored either.
            If ControlMain IsNot Nothing Then
                If AxisComboBox4.SelectedIndex = 0 Then
                    ControlMain.ChartManager?.SetSeriesYAxis("Zone 4", 0)
                    ' Setting 0 picks PID 1, setting 1 picks PID 2, setting 2 picks PID 3, setting 3 picks PID 4,
                    ' settings 4 and 5 pick PID 1, and settings 6 and 7 pick PID 2. A value
                    ' outside 0 to 7 matches no case, so only the Zone 4 trace moves. The Setpoint
                    ' and Current SP series of the chosen loop always go to the same axis.
                    Select Case SetupInfoTemp.ZoneLoopComboBox4
                        Case 0
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                        Case 1
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                        Case 2
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 0)
                        Case 3
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 0)
                        Case 4
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                        Case 5
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                        Case 6
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                        Case 7
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    End Select

                Else
                    ControlMain.ChartManager?.SetSeriesYAxis("Zone 4", 1)
                    ' Uses the same loop mapping as the axis 0 branch, so in this handler the zone
                    ' trace and its setpoints end on the same side.
                    Select Case SetupInfoTemp.ZoneLoopComboBox4
                        Case 0
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                        Case 1
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                        Case 2
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 1)
                        Case 3
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 1)
                        Case 4
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                        Case 5
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                        Case 6
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                        Case 7
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    End Select
                    ' Moving a zone to axis 1 shows the right-axis auto-scale label. No handler
                    ' here hides the label again when a zone returns to axis 0.
                    ControlMain.RAutoScaleLbl.Visible = True
                End If
                ' The raw index is stored, so a value of -1 would be saved as is and, like any
                ' non-zero index here, means axis 1.
                SetupInfoTemp.AxisSelect4 = AxisComboBox4.SelectedIndex
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as the Zone 4 handler, but takes the loop from ZoneLoopComboBox5 and
    ''' uses its own mapping.
    ''' </summary>
    Private Sub AxisComboBox5_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxisComboBox5.SelectedIndexChanged
        If IsLoaded = False Then Return
        Try
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If ControlMain IsNot Nothing Then
                If AxisComboBox5.SelectedIndex = 0 Then
                    ControlMain.ChartManager?.SetSeriesYAxis("Zone 5", 0)
                    ' Settings 0 to 3 pick PID 1 to PID 4 in order, settings 4 and 5 pick PID 1,
                    ' and settings 6 and 7 pick PID 2. For example, a setting of 2 sends PID 3
                    ' Setpoint and PID 3 Current SP to the axis chosen for Zone 5.
                    Select Case SetupInfoTemp.ZoneLoopComboBox5
                        Case 0
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                        Case 1
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                        Case 2
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 0)
                        Case 3
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 0)
                        Case 4
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                        Case 5
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                        Case 6
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                        Case 7
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    End Select

                Else
                    ControlMain.ChartManager?.SetSeriesYAxis("Zone 5", 1)
                    ' Mirrors the axis 0 mapping above, with every series sent to axis 1.
                    Select Case SetupInfoTemp.ZoneLoopComboBox5
                        Case 0
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                        Case 1
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                        Case 2
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 1)
                        Case 3
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 1)
                        Case 4
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                        Case 5
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                        Case 6
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                        Case 7
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                            ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    End Select
                    ' The right-axis label becomes visible whenever Zone 5 moves to axis 1.
                    ControlMain.RAutoScaleLbl.Visible = True
                End If
                ' Stored only after all chart calls return. An exception before this line leaves
                ' AxisSelect5 unchanged.
                SetupInfoTemp.AxisSelect5 = AxisComboBox5.SelectedIndex
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Zone 6 reads no loop setting. Its trace always moves together with the PID 4 Setpoint and
    ''' PID 4 Current SP series: index 0 sends them to axis 0, and any other index sends them to
    ''' axis 1.
    ''' </summary>
    Private Sub AxisComboBox6_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxisComboBox6.SelectedIndexChanged
        If IsLoaded = False Then Return
        Try
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If ControlMain IsNot Nothing Then
                If AxisComboBox6.SelectedIndex = 0 Then
                    ControlMain.ChartManager?.SetSeriesYAxis("Zone 6", 0)
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 0)
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 0)
                Else
                    ControlMain.ChartManager?.SetSeriesYAxis("Zone 6", 1)
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 1)
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 1)
                    ' As with the other zones, moving to axis 1 shows the right-axis auto-scale
                    ' label.
                    ControlMain.RAutoScaleLbl.Visible = True
                End If
                ' Written after the chart calls, inside the same Try, so a failure above leaves
                ' the previous AxisSelect6.
                SetupInfoTemp.AxisSelect6 = AxisComboBox6.SelectedIndex
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns the Zone 1 pen on or off. Unlike the axis handlers it has no Try block, so an
    ''' exception raised here is not caught by this handler.
    ''' </summary>
    Private Sub PenChkBx1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PenChkBx1.CheckedChanged
        If IsLoaded = False Then Return

        ' Work happens only when the title is neither the literal "Setup Graph" nor empty. With
        ' either of those titles, the click still toggles the check box, but nothing is applied to
        ' the chart or stored.
        If Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' Checked is true for both the Checked and Indeterminate states, so an indeterminate
            ' box also turns the pen on and reads "On".
            If PenChkBx1.Checked = True Then
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", True)
                PenChkBx1.Text = "On"
                AxisComboBox1.Enabled = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", False)
                PenChkBx1.Text = "Off"
                ' Disabling the combo box leaves its selected index and the stored AxisSelect
                ' value unchanged.
                AxisComboBox1.Enabled = False
            End If
            ' CheckState is stored instead of Checked, so the three-state value is kept: Unchecked
            ' 0, Checked 1, Indeterminate 2. It is written on both branches.
            SetupInfoTemp.PenCkBx1 = PenChkBx1.CheckState
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the Zone 1 handler, applied to the Zone 2 series, AxisComboBox2 and PenCkBx2.
    ''' </summary>
    Private Sub PenChkBx2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PenChkBx2.CheckedChanged
        If IsLoaded = False Then Return

        If Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx2.Checked = True Then
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 2", True)
                PenChkBx2.Text = "On"
                AxisComboBox2.Enabled = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 2", False)
                PenChkBx2.Text = "Off"
                AxisComboBox2.Enabled = False
            End If
            ' Stored on both branches, so the setup always matches the box after a change made
            ' past the title check.
            SetupInfoTemp.PenCkBx2 = PenChkBx2.CheckState
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the Zone 1 handler, applied to the Zone 3 series and AxisComboBox3.
    ''' </summary>
    Private Sub PenChkBx3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PenChkBx3.CheckedChanged
        If IsLoaded = False Then Return

        If Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx3.Checked = True Then
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 3", True)
                PenChkBx3.Text = "On"
                AxisComboBox3.Enabled = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 3", False)
                PenChkBx3.Text = "Off"
                AxisComboBox3.Enabled = False
            End If
            SetupInfoTemp.PenCkBx3 = PenChkBx3.CheckState
        End If
    End Sub
    ''' <summary>
    ''' Turning this pen off disables AxisComboBox4, so the user cannot move the Zone 4 traces while
    ''' the pen is off.
    ''' </summary>
    Private Sub PenChkBx4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PenChkBx4.CheckedChanged
        If IsLoaded = False Then Return

        If Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx4.Checked = True Then
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 4", True)
                PenChkBx4.Text = "On"
                AxisComboBox4.Enabled = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 4", False)
                PenChkBx4.Text = "Off"
                AxisComboBox4.Enabled = False
            End If
            SetupInfoTemp.PenCkBx4 = PenChkBx4.CheckState
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the Zone 1 handler, applied to the Zone 5 series and AxisComboBox5.
    ''' </summary>
    Private Sub PenChkBx5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PenChkBx5.CheckedChanged
        If IsLoaded = False Then Return

        If Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx5.Checked = True Then
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 5", True)
                PenChkBx5.Text = "On"
                AxisComboBox5.Enabled = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 5", False)
                PenChkBx5.Text = "Off"
                AxisComboBox5.Enabled = False
            End If
            SetupInfoTemp.PenCkBx5 = PenChkBx5.CheckState
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the Zone 1 handler, applied to the Zone 6 series. Only the Zone 6 trace is
    ''' enabled or disabled here; the PID 4 series that share its axis are not touched.
    ''' </summary>
    Private Sub PenChkBx6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PenChkBx6.CheckedChanged
        If IsLoaded = False Then Return

        If Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx6.Checked = True Then
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 6", True)
                PenChkBx6.Text = "On"
                AxisComboBox6.Enabled = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 6", False)
                PenChkBx6.Text = "Off"
                AxisComboBox6.Enabled = False
            End If
            ' Records the three-state value for Zone 6 whenever the title check passes, whatever
            ' the chart call did.
            SetupInfoTemp.PenCkBx6 = PenChkBx6.CheckState
        End If
    End Sub

End Class
