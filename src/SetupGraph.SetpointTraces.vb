Imports ChartDirector
Imports Device

Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records the high band choice for the first loop in SetupInfoTemp.BandHighCkBx and relabels
    ''' the box "On" or "Off". It makes no chart call.
    ''' </summary>
    Private Sub HighBandChkBx_CheckedChanged(sender As Object, e As EventArgs) Handles HighBandChkBx.CheckedChanged ' Enables/Disables Setpoint High Band
        If SetupGraph.IsLoaded = True Then
            ' Both tests must pass: a caption of "Setup Graph", or an empty caption, skips the
            ' whole update, including the setup flag.
            If Me.Text <> "Setup Graph" And Me.Text <> "" Then
                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If HighBandChkBx.Checked = True Then
                    HighBandChkBx.Text = "On"
                    SetupInfoTemp.BandHighCkBx = True
                Else
                    HighBandChkBx.Text = "Off"
                    SetupInfoTemp.BandHighCkBx = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the high band handler, writing SetupInfoTemp.BandLowCkBx. It makes no chart
    ''' call.
    ''' </summary>
    Private Sub LowBandChkBx_CheckedChanged(sender As Object, e As EventArgs) Handles LowBandChkBx.CheckedChanged ' Enables/Disables Setpoint Low Band
        If SetupGraph.IsLoaded = True Then
            If Me.Text <> "Setup Graph" And Me.Text <> "" Then
                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If LowBandChkBx.Checked = True Then
                    LowBandChkBx.Text = "On"
                    SetupInfoTemp.BandLowCkBx = True
                Else
                    LowBandChkBx.Text = "Off"
                    SetupInfoTemp.BandLowCkBx = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows or hides the first loop's setpoint series, renames it from the loop's cascade and ramp
    ''' settings, places it on an axis from AxisComboBox1, then stores the check state. Every chart
    ''' call goes through ChartManager?., so when ChartManager is Nothing the label and the setup
    ''' still change but the chart does not.
    ''' </summary>
    Private Sub PenChkBx20_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx20.CheckedChanged 'Enables/Disables Setpoint 1 trace
        If SetupGraph.IsLoaded = True Then
            If Me.Text <> "Setup Graph" And Me.Text <> "" Then
                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If PenChkBx20.Checked = True Then
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Setpoint", True)
                    PenChkBx20.Text = "On"
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Setpoint", False)
                    PenChkBx20.Text = "Off"
                End If
                ' Two flags pick the name. Single setpoint picks CascadeSecInput1, otherwise
                ' CascadePriInput1 is used; ramp adds " Target SP", otherwise " Setpoint" is
                ' added. Example: single setpoint on, ramp off and CascadeSecInput1 "Zone" give
                ' "Zone Setpoint".
                If ControlMain.SingleSetpointEnabled1 = True Then
                    If ControlMain.RampEnabled1 = True Then
                        ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadeSecInput1 & " Target SP")
                    Else
                        ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadeSecInput1 & " Setpoint")
                    End If
                Else
                    If ControlMain.RampEnabled1 = True Then
                        ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadePriInput1 & " Target SP")
                    Else
                        ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadePriInput1 & " Setpoint")
                    End If
                End If
                ' Index 0 maps to axis 0; any other index, including -1 when nothing is selected,
                ' maps to axis 1. The axis is applied again on every toggle, whether the trace is
                ' being shown or hidden.
                If AxisComboBox1.SelectedIndex = 0 Then
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                Else
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                End If
                ' Stores the CheckState rather than a Boolean, so Unchecked is 0, Checked is 1 and
                ' Indeterminate is 2.
                SetupInfoTemp.PenCkBx20 = PenChkBx20.CheckState
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same as the first loop's handler, for "PID 2 Setpoint" with AxisComboBox2, but the series
    ''' display name is left unchanged.
    ''' </summary>
    Private Sub PenChkBx21_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx21.CheckedChanged 'Enables/Disables Setpoint 2 trace
        If SetupGraph.IsLoaded = True Then
            If Me.Text <> "Setup Graph" And Me.Text <> "" Then
                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If PenChkBx21.Checked = True Then
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Setpoint", True)
                    PenChkBx21.Text = "On"
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Setpoint", False)
                    PenChkBx21.Text = "Off"
                End If
                If AxisComboBox2.SelectedIndex = 0 Then
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                Else
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                End If
            End If
            ' This line sits outside the caption test, so the state is stored whenever IsLoaded is
            ' True, even when the chart update above was skipped.
            SetupInfoTemp.PenCkBx21 = PenChkBx21.CheckState
        End If
    End Sub
    ''' <summary>
    ''' Same as the second loop's handler, for "PID 3 Setpoint" with AxisComboBox3. Here the state
    ''' is stored only when the caption test passes.
    ''' </summary>
    Private Sub PenChkBx22_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx22.CheckedChanged 'Enables/Disables Setpoint 3 trace
        If SetupGraph.IsLoaded = True Then
            If Me.Text <> "Setup Graph" And Me.Text <> "" Then
                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If PenChkBx22.Checked = True Then
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Setpoint", True)
                    PenChkBx22.Text = "On"
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Setpoint", False)
                    PenChkBx22.Text = "Off"
                End If
                If AxisComboBox3.SelectedIndex = 0 Then
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 0)
                Else
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 1)
                End If
                SetupInfoTemp.PenCkBx22 = PenChkBx22.CheckState
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows or hides "PID 4 Setpoint" and stores its state. No axis is set here, so the series
    ''' keeps the axis it already has.
    ''' </summary>
    Private Sub PenChkBx23_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx23.CheckedChanged 'Enables/Disables Setpoint 4 trace
        If SetupGraph.IsLoaded = True Then
            If Me.Text <> "Setup Graph" And Me.Text <> "" Then
                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If PenChkBx23.Checked = True Then
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Setpoint", True)
                    PenChkBx23.Text = "On"
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Setpoint", False)
                    PenChkBx23.Text = "Off"
                End If
                SetupInfoTemp.PenCkBx23 = PenChkBx23.CheckState
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies a chosen colour in four places: this button's BackColor, the chart series through
    ''' ColorToChartDirectorInt, the main form's SPValue1 label, and SetupInfoTemp.Color20 as a
    ''' string. Then it redraws the chart. Unlike the check-box handlers, it does not test IsLoaded.
    ''' </summary>
    Private Sub PenColorBtn20_Click(sender As Object, e As EventArgs) Handles PenColorBtn20.Click 'Changes color of Setpoint 1 trace
        If Me.Text <> "Setup Graph" And Me.Text <> "" Then
            Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' Cancelling the dialog leaves the button, the chart, the label and the setup
            ' unchanged.
            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PenColorBtn20.BackColor = ColorDialog1.Color
                ControlMain.ChartManager?.SetSeriesColor("PID 1 Setpoint", ColorToChartDirectorInt(ColorDialog1.Color))
                ControlMain.SPValue1.ForeColor = ColorDialog1.Color
                SetupInfoTemp.Color20 = ColorToString.Convert(ColorDialog1.Color)
                ' The check-box handlers here make no UpdateChart call; this colour handler
                ' redraws the chart after changing the series colour.
                ControlMain.ChartManager?.UpdateChart()
                ColorDialog1.Dispose()
            Else
                ColorDialog1.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same as the first colour button, for "PID 2 Setpoint", the SPValue2 label and
    ''' SetupInfoTemp.Color21.
    ''' </summary>
    Private Sub PenColorBtn21_Click(sender As Object, e As EventArgs) Handles PenColorBtn21.Click 'Changes color of Setpoint 2 trace
        If Me.Text <> "Setup Graph" And Me.Text <> "" Then
            Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PenColorBtn21.BackColor = ColorDialog1.Color
                ControlMain.ChartManager?.SetSeriesColor("PID 2 Setpoint", ColorToChartDirectorInt(ColorDialog1.Color))
                ControlMain.SPValue2.ForeColor = ColorDialog1.Color
                SetupInfoTemp.Color21 = ColorToString.Convert(ColorDialog1.Color)
                ControlMain.ChartManager?.UpdateChart()
                ColorDialog1.Dispose()
            Else
                ColorDialog1.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern, for "PID 3 Setpoint", the SPValue3 label and SetupInfoTemp.Color22.
    ''' </summary>
    Private Sub PenColorBtn22_Click(sender As Object, e As EventArgs) Handles PenColorBtn22.Click 'Changes color of Setpoint 3 trace
        If Me.Text <> "Setup Graph" And Me.Text <> "" Then
            Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PenColorBtn22.BackColor = ColorDialog1.Color
                ControlMain.ChartManager?.SetSeriesColor("PID 3 Setpoint", ColorToChartDirectorInt(ColorDialog1.Color))
                ControlMain.SPValue3.ForeColor = ColorDialog1.Color
                SetupInfoTemp.Color22 = ColorToString.Convert(ColorDialog1.Color)
                ControlMain.ChartManager?.UpdateChart()
                ColorDialog1.Dispose()
            Else
                ColorDialog1.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern, for "PID 4 Setpoint", the SPValue4 label and SetupInfoTemp.Color23.
    ''' </summary>
    Private Sub PenColorBtn23_Click(sender As Object, e As EventArgs) Handles PenColorBtn23.Click 'Changes color of Setpoint 4 trace
        If Me.Text <> "Setup Graph" And Me.Text <> "" Then
            Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PenColorBtn23.BackColor = ColorDialog1.Color
                ControlMain.ChartManager?.SetSeriesColor("PID 4 Setpoint", ColorToChartDirectorInt(ColorDialog1.Color))
                ControlMain.SPValue4.ForeColor = ColorDialog1.Color
                SetupInfoTemp.Color23 = ColorToString.Convert(ColorDialog1.Color)
                ControlMain.ChartManager?.UpdateChart()
                ColorDialog1.Dispose()
            Else
                ColorDialog1.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Colours the "Current Setpoint 2" series, the main form's CurrentSetpoint2 label and
    ''' SetupInfoTemp.Color24. It has neither the IsLoaded test nor the caption test, so it runs on
    ''' every click, even while the form's caption is "Setup Graph".
    ''' </summary>
    Private Sub CurSPColorBtn2_Click(sender As Object, e As EventArgs) Handles CurSPColorBtn2.Click 'Changes color of Current Setpoint 2 trace
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            CurSPColorBtn2.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint 2", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.CurrentSetpoint2.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color24 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Shows or hides the "Current Setpoint 2" series and its tolerance bands, then stores the
    ''' check state in SetupInfoTemp.PenCkBx24.
    ''' </summary>
    Private Sub CurrentSPCkBx2_CheckedChanged(sender As Object, e As EventArgs) Handles CurrentSPCkBx2.CheckedChanged 'Enables/Disables Current SP 2 Trace
        If SetupGraph.IsLoaded = True Then
            If Me.Text <> "Setup Graph" And Me.Text <> "" Then
                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If CurrentSPCkBx2.Checked = True Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Current Setpoint 2", True)
                    CurrentSPCkBx2.Text = "On"
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("Current Setpoint 2", False)
                    ControlMain.ChartManager?.SetSeriesEnabled("High Band 2", False)
                    ControlMain.ChartManager?.SetSeriesEnabled("Low Band 2", False)
                    CurrentSPCkBx2.Text = "Off"
                End If
                ' Each band is switched on when the trace is
                ' checked and its setup flag is True: HighBandTolCkBx2 for the high band,
                ' LowBandTolCkBx2 for the low band. Unchecking the trace switches both band
                ' series off.
                If CurrentSPCkBx2.Checked = True And SetupInfoTemp.HighBandTolCkBx2 = True Then
                    ControlMain.ChartManager?.SetSeriesEnabled("High Band 2", True)
                End If
                If CurrentSPCkBx2.Checked = True And SetupInfoTemp.LowBandTolCkBx2 = True Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Low Band 2", True)
                End If
                SetupInfoTemp.PenCkBx24 = CurrentSPCkBx2.CheckState
            End If
        End If
    End Sub
    ''' <summary>
    ''' Records the second high band choice in SetupInfoTemp.BandHighCkBx2 and relabels the box,
    ''' with no chart call. The current setpoint handler reads HighBandTolCkBx2, which is a
    ''' different field.
    ''' </summary>
    Private Sub HighBandChkBx2_CheckedChanged(sender As Object, e As EventArgs) Handles HighBandChkBx2.CheckedChanged ' Enables/Disables Setpoint High Band 2
        If SetupGraph.IsLoaded = True Then
            If Me.Text <> "Setup Graph" And Me.Text <> "" Then
                Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If HighBandChkBx2.Checked = True Then
                    HighBandChkBx2.Text = "On"
                    SetupInfoTemp.BandHighCkBx2 = True
                Else
                    HighBandChkBx2.Text = "Off"
                    SetupInfoTemp.BandHighCkBx2 = False
                End If
            End If
        End If
    End Sub
End Class
