Imports Profile.Services

''' <summary>
''' Static helpers that push chart choices into ControlMain.ChartManager and into fields on the main
''' window. Settings reads the choices from the SetupGraph form controls, and SettingsFromDialog
''' reads them from a ChartAppearanceSettings object. Both turn each named series on or off, pick
''' axis 0 or axis 1, copy tolerance values and alarm flags, switch the graph mode and finish with a
''' single UpdateChart call. Series are addressed by fixed name strings, so renaming a series in the
''' chart manager means renaming it in both methods.
''' </summary>
Public Class UpdateGraph

    ''' <summary>
    ''' Applies the form state in a fixed order: series visibility and axes, setpoint legend names,
    ''' bands, analog and variable pens, then a copy of the checkbox states into SetupInfoTemp, then
    ''' the graph mode, then the redraw. The PID setpoint and current-setpoint checks near the top
    ''' read SetupInfoTemp flags (PenCkBx20 to 23, PIDCurSPCkBx1 to 4) before those flags are
    ''' refreshed from the form further down. The zone, power, limit, band, analog and variable pens
    ''' follow the form controls directly.
    ''' </summary>
    Public Shared Sub Settings(SetupInfoTemp As SetupInfo, SetupGraph As SetupGraph, ControlMain As Main1)

        ' All steps share one Try with an empty Catch. If any call throws, every later step is
        ' skipped without a report, and the chart is left partly updated. The skipped steps
        ' include the SetupInfoTemp copy, the mode switch and UpdateChart.
        Try

            ' A blank AInTxBx11 makes the whole call do nothing. No series changes, nothing is
            ' saved into SetupInfoTemp and the graph mode is not switched.
            If SetupGraph.AInTxBx11.Text = "" Then
                Return
            End If

            ' Without a chart manager there is nothing to configure. Returning here also skips
            ' saving the form state into SetupInfoTemp, so the stored flags keep their earlier
            ' values.
            If ControlMain.ChartManager Is Nothing Then Return

            ' A pen counts as on only when its checkbox is both checked and visible. A checked box
            ' that is hidden turns its series off here, but its Checked value is still saved into
            ' SetupInfoTemp further down. VB And evaluates both sides, which is harmless with
            ' these Boolean properties. The same checked-and-visible rule applies to every
            ' checkbox test below.
            If SetupGraph.PenChkBx1.Checked = True And SetupGraph.PenChkBx1.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Zone 1", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Zone 1", False)
            End If

            ' Zones 2 to 6 repeat the zone 1 rule with their own PenChkBx. Only visibility is set,
            ' so each zone keeps whatever axis the chart manager already gave it.
            If SetupGraph.PenChkBx2.Checked = True And SetupGraph.PenChkBx2.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Zone 2", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Zone 2", False)
            End If

            If SetupGraph.PenChkBx3.Checked = True And SetupGraph.PenChkBx3.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Zone 3", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Zone 3", False)
            End If

            If SetupGraph.PenChkBx4.Checked = True And SetupGraph.PenChkBx4.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Zone 4", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Zone 4", False)
            End If

            If SetupGraph.PenChkBx5.Checked = True And SetupGraph.PenChkBx5.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Zone 5", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Zone 5", False)
            End If

            If SetupGraph.PenChkBx6.Checked = True And SetupGraph.PenChkBx6.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Zone 6", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Zone 6", False)
            End If

            ' The PID 1 setpoint pen is driven by the stored SetupInfoTemp flag, not by
            ' PenChkBx20. PenChkBx20 is copied into PenCkBx20 only near the end of this method, so
            ' a change made on the form reaches the chart on the following call.
            If SetupInfoTemp.PenCkBx20 = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 1 Setpoint", True)
                ' SelectedIndex 1 on a visible combo box puts both the setpoint and its
                ' current-setpoint series on axis 1. Any other index, including -1 for no
                ' selection, gives axis 0; for example, index 2 gives axis 0. When the setpoint
                ' pen is off, neither axis is touched, so the current-setpoint series keeps its
                ' previous axis.
                If SetupGraph.AxisComboBox1.SelectedIndex = 1 And SetupGraph.AxisComboBox1.Visible = True Then
                    ControlMain.ChartManager.SetSeriesYAxis("PID 1 Setpoint", 1)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 1 Current SP", 1)
                Else
                    ControlMain.ChartManager.SetSeriesYAxis("PID 1 Setpoint", 0)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 1 Current SP", 0)
                End If
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 1 Setpoint", False)
            End If

            ' The PID 2 setpoint uses the same stored-flag rule, here PenCkBx21. Which combo box
            ' sets its axis depends on Cascade1Used.
            If SetupInfoTemp.PenCkBx21 = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 2 Setpoint", True)
                ' With Cascade1Used, the combo box read for each loop's axis shifts. PID 2 reads
                ' AxisComboBox3 instead of AxisComboBox2, PID 3 reads AxisComboBox5 instead of
                ' AxisComboBox3, and PID 4 reads AxisComboBox6 instead of AxisComboBox4. PID 1
                ' always reads AxisComboBox1.
                If ControlMain.Cascade1Used = False Then
                    If SetupGraph.AxisComboBox2.SelectedIndex = 1 And SetupGraph.AxisComboBox2.Visible = True Then
                        ControlMain.ChartManager.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager.SetSeriesYAxis("PID 2 Current SP", 1)
                    Else
                        ControlMain.ChartManager.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager.SetSeriesYAxis("PID 2 Current SP", 0)
                    End If
                Else
                    ' In the cascade branch the same rule applies (index 1 gives axis 1, anything
                    ' else gives axis 0), but the value is read from AxisComboBox3.
                    If SetupGraph.AxisComboBox3.SelectedIndex = 1 And SetupGraph.AxisComboBox3.Visible = True Then
                        ControlMain.ChartManager.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager.SetSeriesYAxis("PID 2 Current SP", 1)
                    Else
                        ControlMain.ChartManager.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager.SetSeriesYAxis("PID 2 Current SP", 0)
                    End If
                End If
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 2 Setpoint", False)
            End If

            ' The PID 3 setpoint follows the stored PenCkBx22 flag.
            If SetupInfoTemp.PenCkBx22 = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 3 Setpoint", True)
                ' Outside cascade mode PID 3 reads AxisComboBox3, the same box PID 2 reads in
                ' cascade mode. A change to that box therefore affects a different loop depending
                ' on Cascade1Used.
                If ControlMain.Cascade1Used = False Then
                    If SetupGraph.AxisComboBox3.SelectedIndex = 1 And SetupGraph.AxisComboBox3.Visible = True Then
                        ControlMain.ChartManager.SetSeriesYAxis("PID 3 Setpoint", 1)
                        ControlMain.ChartManager.SetSeriesYAxis("PID 3 Current SP", 1)
                    Else
                        ControlMain.ChartManager.SetSeriesYAxis("PID 3 Setpoint", 0)
                        ControlMain.ChartManager.SetSeriesYAxis("PID 3 Current SP", 0)
                    End If
                Else
                    ' In the cascade branch PID 3 reads AxisComboBox5 for its axis.
                    If SetupGraph.AxisComboBox5.SelectedIndex = 1 And SetupGraph.AxisComboBox5.Visible = True Then
                        ControlMain.ChartManager.SetSeriesYAxis("PID 3 Setpoint", 1)
                        ControlMain.ChartManager.SetSeriesYAxis("PID 3 Current SP", 1)
                    Else
                        ControlMain.ChartManager.SetSeriesYAxis("PID 3 Setpoint", 0)
                        ControlMain.ChartManager.SetSeriesYAxis("PID 3 Current SP", 0)
                    End If
                End If
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 3 Setpoint", False)
            End If

            ' The PID 4 setpoint follows the stored PenCkBx23 flag.
            If SetupInfoTemp.PenCkBx23 = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 4 Setpoint", True)
                If ControlMain.Cascade1Used = False Then
                    If SetupGraph.AxisComboBox4.SelectedIndex = 1 And SetupGraph.AxisComboBox4.Visible = True Then
                        ControlMain.ChartManager.SetSeriesYAxis("PID 4 Setpoint", 1)
                        ControlMain.ChartManager.SetSeriesYAxis("PID 4 Current SP", 1)
                    Else
                        ControlMain.ChartManager.SetSeriesYAxis("PID 4 Setpoint", 0)
                        ControlMain.ChartManager.SetSeriesYAxis("PID 4 Current SP", 0)
                    End If
                Else
                    ' In the cascade branch PID 4 reads AxisComboBox6, with the usual rule: index
                    ' 1 on a visible box gives axis 1, otherwise axis 0.
                    If SetupGraph.AxisComboBox6.SelectedIndex = 1 And SetupGraph.AxisComboBox6.Visible = True Then
                        ControlMain.ChartManager.SetSeriesYAxis("PID 4 Setpoint", 1)
                        ControlMain.ChartManager.SetSeriesYAxis("PID 4 Current SP", 1)
                    Else
                        ControlMain.ChartManager.SetSeriesYAxis("PID 4 Setpoint", 0)
                        ControlMain.ChartManager.SetSeriesYAxis("PID 4 Current SP", 0)
                    End If
                End If
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 4 Setpoint", False)
            End If

            ' The PID 1 setpoint legend name is rebuilt on every call, whether or not the series
            ' is enabled. SingleSetpointEnabled1 picks CascadeSecInput1 as the prefix, otherwise
            ' CascadePriInput1 is used, and RampEnabled1 picks the suffix. For example, a prefix
            ' of "Oven" gives "Oven Target SP" with ramping on and "Oven Setpoint" with ramping
            ' off. The PID 2 to 4 setpoint names are never changed here.
            If ControlMain.SingleSetpointEnabled1 = True Then
                If ControlMain.RampEnabled1 = True Then 'check if ramping is on.
                    ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadeSecInput1 & " Target SP")
                Else
                    ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadeSecInput1 & " Setpoint")
                End If
            Else
                If ControlMain.RampEnabled1 = True Then 'check if ramping is on.
                    ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadePriInput1 & " Target SP")
                Else
                    ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadePriInput1 & " Setpoint")
                End If
            End If
            ' The current-setpoint pens also follow stored flags. PIDCurSPCkBx1 to 4 are refreshed
            ' from CurSPCkBx1 to 4 only further down. Their axes were already set alongside the
            ' matching setpoint above.
            If SetupInfoTemp.PIDCurSPCkBx1 = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 1 Current SP", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 1 Current SP", False)
            End If

            If SetupInfoTemp.PIDCurSPCkBx2 = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 2 Current SP", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 2 Current SP", False)
            End If

            If SetupInfoTemp.PIDCurSPCkBx3 = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 3 Current SP", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 3 Current SP", False)
            End If

            If SetupInfoTemp.PIDCurSPCkBx4 = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 4 Current SP", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 4 Current SP", False)
            End If

            ' A shown heat power series is always placed on axis 1; no combo box affects it. Only
            ' PID 1 Heat PWR gets a legend name built from the cascade input, using the same
            ' prefix rule as the PID 1 setpoint.
            If SetupGraph.PenChkBx9.Checked = True And SetupGraph.PenChkBx9.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 1 Heat PWR", True)
                If ControlMain.SingleSetpointEnabled1 = True Then
                    ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Heat PWR", ControlMain.CascadeSecInput1 & " Heat PWR")
                Else
                    ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Heat PWR", ControlMain.CascadePriInput1 & " Heat PWR")
                End If
                ' The axis is set only when the series is shown. A hidden series keeps its
                ' previous axis until it is next enabled.
                ControlMain.ChartManager.SetSeriesYAxis("PID 1 Heat PWR", 1)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 1 Heat PWR", False)
            End If

            ' PID 2 to 4 heat power pens use PenChkBx11, 13 and 15, the odd numbers after
            ' PenChkBx9, and keep their default legend names.
            If SetupGraph.PenChkBx11.Checked = True And SetupGraph.PenChkBx11.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 2 Heat PWR", True)
                ControlMain.ChartManager.SetSeriesYAxis("PID 2 Heat PWR", 1)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 2 Heat PWR", False)
            End If

            If SetupGraph.PenChkBx13.Checked = True And SetupGraph.PenChkBx13.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 3 Heat PWR", True)
                ControlMain.ChartManager.SetSeriesYAxis("PID 3 Heat PWR", 1)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 3 Heat PWR", False)
            End If

            If SetupGraph.PenChkBx15.Checked = True And SetupGraph.PenChkBx15.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 4 Heat PWR", True)
                ControlMain.ChartManager.SetSeriesYAxis("PID 4 Heat PWR", 1)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 4 Heat PWR", False)
            End If

            ' Cool power pens use the even numbers PenChkBx10, 12, 14 and 16, pairing each cool
            ' pen with the heat pen numbered one below it. A shown cool power series is also
            ' forced to axis 1.
            If SetupGraph.PenChkBx10.Checked = True And SetupGraph.PenChkBx10.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 1 Cool PWR", True)
                ControlMain.ChartManager.SetSeriesYAxis("PID 1 Cool PWR", 1)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 1 Cool PWR", False)
            End If

            If SetupGraph.PenChkBx12.Checked = True And SetupGraph.PenChkBx12.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 2 Cool PWR", True)
                ControlMain.ChartManager.SetSeriesYAxis("PID 2 Cool PWR", 1)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 2 Cool PWR", False)
            End If

            If SetupGraph.PenChkBx14.Checked = True And SetupGraph.PenChkBx14.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 3 Cool PWR", True)
                ControlMain.ChartManager.SetSeriesYAxis("PID 3 Cool PWR", 1)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 3 Cool PWR", False)
            End If

            If SetupGraph.PenChkBx16.Checked = True And SetupGraph.PenChkBx16.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("PID 4 Cool PWR", True)
                ControlMain.ChartManager.SetSeriesYAxis("PID 4 Cool PWR", 1)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("PID 4 Cool PWR", False)
            End If

            ' The limit pens only toggle visibility; their axis and name are left as the chart
            ' manager has them.
            If SetupGraph.PenChkBx18.Checked = True And SetupGraph.PenChkBx18.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Limit 1", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Limit 1", False)
            End If

            If SetupGraph.PenChkBx19.Checked = True And SetupGraph.PenChkBx19.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Limit 2", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Limit 2", False)
            End If

            ' "Current Setpoint" must be shown for either tolerance band of the first setpoint to
            ' appear. Checking a band box alone is not enough.
            If SetupGraph.CurrentSPCkBx1.Checked = True And SetupGraph.CurrentSPCkBx1.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Current Setpoint", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Current Setpoint", False)
            End If

            ' HighTol1 is copied from SetupInfoTemp.BandHigh only on this branch. Turning the band
            ' off leaves the last tolerance in ControlMain. The band checkbox is tested for
            ' Checked only, not for Visible.
            If SetupGraph.CurrentSPCkBx1.Checked = True And SetupGraph.CurrentSPCkBx1.Visible = True And SetupGraph.HighBandChkBx.Checked = True Then
                ControlMain.ChartManager.SetSeriesEnabled("High Band", True)
                ControlMain.HighTol1 = SetupInfoTemp.BandHigh
            Else
                ControlMain.ChartManager.SetSeriesEnabled("High Band", False)
            End If

            ' The low band mirrors the high band. It needs the current-setpoint pen to be checked
            ' and visible, and LowTol1 takes BandLow only when the band is shown.
            If SetupGraph.CurrentSPCkBx1.Checked = True And SetupGraph.CurrentSPCkBx1.Visible = True And SetupGraph.LowBandChkBx.Checked = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Low Band", True)
                ControlMain.LowTol1 = SetupInfoTemp.BandLow
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Low Band", False)
            End If

            ' The second setpoint group follows the same rules as the first. It uses
            ' CurrentSPCkBx2, HighBandChkBx2, LowBandChkBx2, BandHigh2 and BandLow2.
            If SetupGraph.CurrentSPCkBx2.Checked = True And SetupGraph.CurrentSPCkBx2.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Current Setpoint 2", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Current Setpoint 2", False)
            End If

            ' HighTol2 changes only when this band is shown, so turning the band off keeps the
            ' previous value.
            If SetupGraph.CurrentSPCkBx2.Checked = True And SetupGraph.CurrentSPCkBx2.Visible = True And SetupGraph.HighBandChkBx2.Checked = True Then
                ControlMain.ChartManager.SetSeriesEnabled("High Band 2", True)
                ControlMain.HighTol2 = SetupInfoTemp.BandHigh2
            Else
                ControlMain.ChartManager.SetSeriesEnabled("High Band 2", False)
            End If

            If SetupGraph.CurrentSPCkBx2.Checked = True And SetupGraph.CurrentSPCkBx2.Visible = True And SetupGraph.LowBandChkBx2.Checked = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Low Band 2", True)
                ControlMain.LowTol2 = SetupInfoTemp.BandLow2
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Low Band 2", False)
            End If

            ' Analog series are named "Analog" plus two digits: the first runs 1 to 6 and the
            ' second 1 to 4, giving 24 series, each with a matching AinCkBx. Each is a plain
            ' visibility toggle with no axis or name change.
            If SetupGraph.AinCkBx11.Checked = True And SetupGraph.AinCkBx11.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 11", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 11", False)
            End If

            If SetupGraph.AinCkBx12.Checked = True And SetupGraph.AinCkBx12.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 12", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 12", False)
            End If

            If SetupGraph.AinCkBx13.Checked = True And SetupGraph.AinCkBx13.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 13", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 13", False)
            End If

            If SetupGraph.AinCkBx14.Checked = True And SetupGraph.AinCkBx14.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 14", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 14", False)
            End If

            If SetupGraph.AinCkBx21.Checked = True And SetupGraph.AinCkBx21.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 21", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 21", False)
            End If

            If SetupGraph.AinCkBx22.Checked = True And SetupGraph.AinCkBx22.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 22", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 22", False)
            End If

            If SetupGraph.AinCkBx23.Checked = True And SetupGraph.AinCkBx23.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 23", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 23", False)
            End If

            If SetupGraph.AinCkBx24.Checked = True And SetupGraph.AinCkBx24.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 24", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 24", False)
            End If

            If SetupGraph.AinCkBx31.Checked = True And SetupGraph.AinCkBx31.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 31", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 31", False)
            End If

            If SetupGraph.AinCkBx32.Checked = True And SetupGraph.AinCkBx32.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 32", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 32", False)
            End If

            If SetupGraph.AinCkBx33.Checked = True And SetupGraph.AinCkBx33.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 33", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 33", False)
            End If

            If SetupGraph.AinCkBx34.Checked = True And SetupGraph.AinCkBx34.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 34", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 34", False)
            End If

            If SetupGraph.AinCkBx41.Checked = True And SetupGraph.AinCkBx41.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 41", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 41", False)
            End If

            If SetupGraph.AinCkBx42.Checked = True And SetupGraph.AinCkBx42.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 42", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 42", False)
            End If

            If SetupGraph.AinCkBx43.Checked = True And SetupGraph.AinCkBx43.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 43", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 43", False)
            End If

            If SetupGraph.AinCkBx44.Checked = True And SetupGraph.AinCkBx44.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 44", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 44", False)
            End If

            If SetupGraph.AinCkBx51.Checked = True And SetupGraph.AinCkBx51.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 51", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 51", False)
            End If

            If SetupGraph.AinCkBx52.Checked = True And SetupGraph.AinCkBx52.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 52", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 52", False)
            End If

            If SetupGraph.AinCkBx53.Checked = True And SetupGraph.AinCkBx53.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 53", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 53", False)
            End If

            If SetupGraph.AinCkBx54.Checked = True And SetupGraph.AinCkBx54.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 54", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 54", False)
            End If

            If SetupGraph.AinCkBx61.Checked = True And SetupGraph.AinCkBx61.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 61", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 61", False)
            End If

            If SetupGraph.AinCkBx62.Checked = True And SetupGraph.AinCkBx62.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 62", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 62", False)
            End If

            If SetupGraph.AinCkBx63.Checked = True And SetupGraph.AinCkBx63.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 63", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 63", False)
            End If

            If SetupGraph.AinCkBx64.Checked = True And SetupGraph.AinCkBx64.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Analog 64", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Analog 64", False)
            End If

            ' Variable series 1 to 16 follow the same plain checked-and-visible toggle with no
            ' axis change.
            If SetupGraph.VarCkBx1.Checked = True And SetupGraph.VarCkBx1.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 1", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 1", False)
            End If

            If SetupGraph.VarCkBx2.Checked = True And SetupGraph.VarCkBx2.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 2", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 2", False)
            End If

            If SetupGraph.VarCkBx3.Checked = True And SetupGraph.VarCkBx3.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 3", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 3", False)
            End If

            If SetupGraph.VarCkBx4.Checked = True And SetupGraph.VarCkBx4.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 4", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 4", False)
            End If

            If SetupGraph.VarCkBx5.Checked = True And SetupGraph.VarCkBx5.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 5", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 5", False)
            End If

            If SetupGraph.VarCkBx6.Checked = True And SetupGraph.VarCkBx6.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 6", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 6", False)
            End If

            If SetupGraph.VarCkBx7.Checked = True And SetupGraph.VarCkBx7.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 7", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 7", False)
            End If

            If SetupGraph.VarCkBx8.Checked = True And SetupGraph.VarCkBx8.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 8", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 8", False)
            End If

            If SetupGraph.VarCkBx9.Checked = True And SetupGraph.VarCkBx9.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 9", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 9", False)
            End If

            If SetupGraph.VarCkBx10.Checked = True And SetupGraph.VarCkBx10.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 10", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 10", False)
            End If

            If SetupGraph.VarCkBx11.Checked = True And SetupGraph.VarCkBx11.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 11", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 11", False)
            End If

            If SetupGraph.VarCkBx12.Checked = True And SetupGraph.VarCkBx12.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 12", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 12", False)
            End If

            If SetupGraph.VarCkBx13.Checked = True And SetupGraph.VarCkBx13.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 13", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 13", False)
            End If

            If SetupGraph.VarCkBx14.Checked = True And SetupGraph.VarCkBx14.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 14", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 14", False)
            End If

            If SetupGraph.VarCkBx15.Checked = True And SetupGraph.VarCkBx15.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 15", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 15", False)
            End If

            If SetupGraph.VarCkBx16.Checked = True And SetupGraph.VarCkBx16.Visible = True Then
                ControlMain.ChartManager.SetSeriesEnabled("Variable 16", True)
            Else
                ControlMain.ChartManager.SetSeriesEnabled("Variable 16", False)
            End If

            ' TrendRunFlag stores the inverse of TrendRunCkBx. A checked box saves False and an
            ' unchecked box saves True.
            SetupInfoTemp.TrendRunFlag = Not (SetupGraph.TrendRunCkBx.Checked)
            ' BatchTrendFlag copies BatchRunFlag before the mode block at the end rewrites it.
            ' After a mode change, ControlMain.BatchTrendFlag therefore still holds the previous
            ' mode until the next call.
            ControlMain.BatchTrendFlag = SetupInfoTemp.BatchRunFlag
            ' From here the form state is written into SetupInfoTemp. This write-back makes the
            ' stored flags read near the top of the method match this call's choices on the next
            ' call.
            SetupInfoTemp.BandHighCkBx = SetupGraph.HighBandChkBx.Checked
            SetupInfoTemp.BandHighCkBx2 = SetupGraph.HighBandChkBx2.Checked
            SetupInfoTemp.BandLowCkBx = SetupGraph.LowBandChkBx.Checked
            SetupInfoTemp.BandLowCkBx2 = SetupGraph.LowBandChkBx2.Checked
            ' PenCkBx17 and PenCkBx24 hold the two current-setpoint pens, CurrentSPCkBx1 and
            ' CurrentSPCkBx2, even though they share the PenCkBx naming with the zone and power
            ' pens.
            SetupInfoTemp.PenCkBx17 = SetupGraph.CurrentSPCkBx1.Checked
            SetupInfoTemp.PenCkBx24 = SetupGraph.CurrentSPCkBx2.Checked
            ' The alarm flags move the other way, from SetupInfoTemp into ControlMain. Nothing on
            ' the form changes them in this method.
            ControlMain.HighToleranceAlarm1 = SetupInfoTemp.HighBandTolCkBx1
            ControlMain.HighToleranceAlarm2 = SetupInfoTemp.HighBandTolCkBx2
            ControlMain.LowToleranceAlarm1 = SetupInfoTemp.LowBandTolCkBx1
            ControlMain.LowToleranceAlarm2 = SetupInfoTemp.LowBandTolCkBx2
            ' Raw Checked values are saved even for hidden boxes. A pen hidden on the form is
            ' therefore stored as on if it was checked, although the chart shows it as off.
            SetupInfoTemp.PenCkBx1 = SetupGraph.PenChkBx1.Checked
            SetupInfoTemp.PenCkBx2 = SetupGraph.PenChkBx2.Checked
            SetupInfoTemp.PenCkBx3 = SetupGraph.PenChkBx3.Checked
            SetupInfoTemp.PenCkBx4 = SetupGraph.PenChkBx4.Checked
            SetupInfoTemp.PenCkBx5 = SetupGraph.PenChkBx5.Checked
            SetupInfoTemp.PenCkBx6 = SetupGraph.PenChkBx6.Checked
            SetupInfoTemp.PenCkBx9 = SetupGraph.PenChkBx9.Checked
            SetupInfoTemp.PenCkBx10 = SetupGraph.PenChkBx10.Checked
            SetupInfoTemp.PenCkBx11 = SetupGraph.PenChkBx11.Checked
            SetupInfoTemp.PenCkBx12 = SetupGraph.PenChkBx12.Checked
            SetupInfoTemp.PenCkBx13 = SetupGraph.PenChkBx13.Checked
            SetupInfoTemp.PenCkBx14 = SetupGraph.PenChkBx14.Checked
            SetupInfoTemp.PenCkBx15 = SetupGraph.PenChkBx15.Checked
            SetupInfoTemp.PenCkBx16 = SetupGraph.PenChkBx16.Checked
            SetupInfoTemp.PenCkBx18 = SetupGraph.PenChkBx18.Checked
            SetupInfoTemp.PenCkBx19 = SetupGraph.PenChkBx19.Checked
            ' These four flags feed the PID setpoint checks at the top of the method on its next
            ' call.
            SetupInfoTemp.PenCkBx20 = SetupGraph.PenChkBx20.Checked
            SetupInfoTemp.PenCkBx21 = SetupGraph.PenChkBx21.Checked
            SetupInfoTemp.PenCkBx22 = SetupGraph.PenChkBx22.Checked
            SetupInfoTemp.PenCkBx23 = SetupGraph.PenChkBx23.Checked
            ' Likewise, these flags feed the current-setpoint pen checks on the next call.
            SetupInfoTemp.PIDCurSPCkBx1 = SetupGraph.CurSPCkBx1.Checked
            SetupInfoTemp.PIDCurSPCkBx2 = SetupGraph.CurSPCkBx2.Checked
            SetupInfoTemp.PIDCurSPCkBx3 = SetupGraph.CurSPCkBx3.Checked
            SetupInfoTemp.PIDCurSPCkBx4 = SetupGraph.CurSPCkBx4.Checked
            ' Each analog flag mirrors its checkbox one to one, using the same two-digit suffix as
            ' the series name.
            SetupInfoTemp.AinPenCkBx11 = SetupGraph.AinCkBx11.Checked
            SetupInfoTemp.AinPenCkBx12 = SetupGraph.AinCkBx12.Checked
            SetupInfoTemp.AinPenCkBx13 = SetupGraph.AinCkBx13.Checked
            SetupInfoTemp.AinPenCkBx14 = SetupGraph.AinCkBx14.Checked
            SetupInfoTemp.AinPenCkBx21 = SetupGraph.AinCkBx21.Checked
            SetupInfoTemp.AinPenCkBx22 = SetupGraph.AinCkBx22.Checked
            SetupInfoTemp.AinPenCkBx23 = SetupGraph.AinCkBx23.Checked
            SetupInfoTemp.AinPenCkBx24 = SetupGraph.AinCkBx24.Checked
            SetupInfoTemp.AinPenCkBx31 = SetupGraph.AinCkBx31.Checked
            SetupInfoTemp.AinPenCkBx32 = SetupGraph.AinCkBx32.Checked
            SetupInfoTemp.AinPenCkBx33 = SetupGraph.AinCkBx33.Checked
            SetupInfoTemp.AinPenCkBx34 = SetupGraph.AinCkBx34.Checked
            SetupInfoTemp.AinPenCkBx41 = SetupGraph.AinCkBx41.Checked
            SetupInfoTemp.AinPenCkBx42 = SetupGraph.AinCkBx42.Checked
            SetupInfoTemp.AinPenCkBx43 = SetupGraph.AinCkBx43.Checked
            SetupInfoTemp.AinPenCkBx44 = SetupGraph.AinCkBx44.Checked
            SetupInfoTemp.AinPenCkBx51 = SetupGraph.AinCkBx51.Checked
            SetupInfoTemp.AinPenCkBx52 = SetupGraph.AinCkBx52.Checked
            SetupInfoTemp.AinPenCkBx53 = SetupGraph.AinCkBx53.Checked
            SetupInfoTemp.AinPenCkBx54 = SetupGraph.AinCkBx54.Checked
            SetupInfoTemp.AinPenCkBx61 = SetupGraph.AinCkBx61.Checked
            SetupInfoTemp.AinPenCkBx62 = SetupGraph.AinCkBx62.Checked
            SetupInfoTemp.AinPenCkBx63 = SetupGraph.AinCkBx63.Checked
            SetupInfoTemp.AinPenCkBx64 = SetupGraph.AinCkBx64.Checked
            ' The variable flags keep the same names as their checkboxes, numbered 1 to 16.
            SetupInfoTemp.VarCkBx1 = SetupGraph.VarCkBx1.Checked
            SetupInfoTemp.VarCkBx2 = SetupGraph.VarCkBx2.Checked
            SetupInfoTemp.VarCkBx3 = SetupGraph.VarCkBx3.Checked
            SetupInfoTemp.VarCkBx4 = SetupGraph.VarCkBx4.Checked
            SetupInfoTemp.VarCkBx5 = SetupGraph.VarCkBx5.Checked
            SetupInfoTemp.VarCkBx6 = SetupGraph.VarCkBx6.Checked
            SetupInfoTemp.VarCkBx7 = SetupGraph.VarCkBx7.Checked
            SetupInfoTemp.VarCkBx8 = SetupGraph.VarCkBx8.Checked
            SetupInfoTemp.VarCkBx9 = SetupGraph.VarCkBx9.Checked
            SetupInfoTemp.VarCkBx10 = SetupGraph.VarCkBx10.Checked
            SetupInfoTemp.VarCkBx11 = SetupGraph.VarCkBx11.Checked
            SetupInfoTemp.VarCkBx12 = SetupGraph.VarCkBx12.Checked
            SetupInfoTemp.VarCkBx13 = SetupGraph.VarCkBx13.Checked
            SetupInfoTemp.VarCkBx14 = SetupGraph.VarCkBx14.Checked
            SetupInfoTemp.VarCkBx15 = SetupGraph.VarCkBx15.Checked
            SetupInfoTemp.VarCkBx16 = SetupGraph.VarCkBx16.Checked

            'This is to sync up the main window with the graph setup controls
            SetupGraph.PenChkBx1.Checked = SetupInfoTemp.PenCkBx1
            ' The zone checkboxes are written back from values just taken from these same boxes,
            ' so their state does not change. Only zone pens 1 to 6 are written back this way.
            SetupGraph.PenChkBx2.Checked = SetupInfoTemp.PenCkBx2
            SetupGraph.PenChkBx3.Checked = SetupInfoTemp.PenCkBx3
            SetupGraph.PenChkBx4.Checked = SetupInfoTemp.PenCkBx4
            SetupGraph.PenChkBx5.Checked = SetupInfoTemp.PenCkBx5
            SetupGraph.PenChkBx6.Checked = SetupInfoTemp.PenCkBx6
            'doing below to attempt to sync the trend mode button
            If SetupGraph.TrendModeBtn.Text.Contains("Batch") Then

                ' The mode comes from the mode button's caption. Any text containing "Batch"
                ' (case-sensitive) selects batch mode 1. GraphMode is assigned before
                ' SwitchGraphMode is called with the same value.
                ControlMain.TrendModeLbl.Text = "Mode: Batch"
                ControlMain.GraphMode = 1
                ControlMain.SwitchGraphMode(1)
                ' BatchRunFlag is saved after the switch, so SetupInfoTemp records the mode just
                ' applied. The earlier BatchTrendFlag copy does not see this value.
                SetupInfoTemp.BatchRunFlag = True

            Else

                ' Continuous mode 0 is the fallback, so an empty or unexpected caption also lands
                ' here.
                ControlMain.TrendModeLbl.Text = "Mode: Continuous"
                ControlMain.GraphMode = 0
                ControlMain.SwitchGraphMode(0)
                ' Clearing BatchRunFlag here keeps SetupInfoTemp in step with the continuous mode
                ' just applied.
                SetupInfoTemp.BatchRunFlag = False

            End If
            ' A single redraw follows all the visibility, axis and name changes above.
            ControlMain.ChartManager.UpdateChart()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Updates the chart based on settings from ChartAppearance dialog.
    ''' Uses ChartAppearanceSettings directly instead of SetupGraph form.
    ''' </summary>
    Public Shared Sub SettingsFromDialog(SetupInfoTemp As SetupInfo, settings As ChartAppearanceSettings, ControlMain As Main1)

        ' The same empty-Catch rule applies as in Settings: a throw skips everything after it,
        ' including the SetupInfoTemp sync and UpdateChart. This method differs from Settings in
        ' four ways. Visibility comes straight from SeriesVisible, and a missing key means hidden.
        ' Axes come from AxisAssignments with no cascade remapping. The mode comes from
        ' SetupInfoTemp.BatchRunFlag. It also applies autoscale and colours and refreshes the data
        ' collector and logging service.
        Try
            ' There is no AInTxBx11 guard here, because no form is read. Only a missing chart
            ' manager stops the call.
            If ControlMain.ChartManager Is Nothing Then Return

            For Each kvp In settings.SeriesVisible
            Next

            ' Every SeriesVisible lookup below falls back to False when its key is absent, so an
            ' empty dictionary hides every series named here. For example, a dictionary holding
            ' only "Zone 1" mapped to True shows zone 1 and hides zones 2 to 6 and everything
            ' else.
            With settings

                ' Zone visibility
                Dim Zone1Visible = If(.SeriesVisible.ContainsKey("Zone 1"), .SeriesVisible("Zone 1"), False)
                ' Zones only toggle visibility and keep their current axis.
                ControlMain.ChartManager.SetSeriesEnabled("Zone 1", Zone1Visible)
                ControlMain.ChartManager.SetSeriesEnabled("Zone 2", If(.SeriesVisible.ContainsKey("Zone 2"), .SeriesVisible("Zone 2"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Zone 3", If(.SeriesVisible.ContainsKey("Zone 3"), .SeriesVisible("Zone 3"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Zone 4", If(.SeriesVisible.ContainsKey("Zone 4"), .SeriesVisible("Zone 4"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Zone 5", If(.SeriesVisible.ContainsKey("Zone 5"), .SeriesVisible("Zone 5"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Zone 6", If(.SeriesVisible.ContainsKey("Zone 6"), .SeriesVisible("Zone 6"), False))

                ' PID setpoint visibility and axis
                If If(.SeriesVisible.ContainsKey("PID 1 Setpoint"), .SeriesVisible("PID 1 Setpoint"), False) Then
                    ' Here the setpoint visibility comes straight from the dialog rather than from
                    ' stored flags, so a change takes effect on this call.
                    ControlMain.ChartManager.SetSeriesEnabled("PID 1 Setpoint", True)
                    ' The axis defaults to 0 when AxisAssignments has no entry for the setpoint,
                    ' and the value is passed to SetSeriesYAxis unchecked. The current-setpoint
                    ' series always shares the setpoint's axis. Axes change only while the
                    ' setpoint is shown, so a hidden setpoint leaves both series on their old
                    ' axis.
                    Dim Axis = If(.AxisAssignments.ContainsKey("PID 1 Setpoint"), .AxisAssignments("PID 1 Setpoint"), 0)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 1 Setpoint", Axis)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 1 Current SP", Axis)
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("PID 1 Setpoint", False)
                End If
                ' PID 2 to 4 repeat this pattern, each keyed by its own "PID n Setpoint" entry in
                ' both dictionaries. Unlike Settings, Cascade1Used has no effect here.
                If If(.SeriesVisible.ContainsKey("PID 2 Setpoint"), .SeriesVisible("PID 2 Setpoint"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("PID 2 Setpoint", True)
                    Dim Axis = If(.AxisAssignments.ContainsKey("PID 2 Setpoint"), .AxisAssignments("PID 2 Setpoint"), 0)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 2 Setpoint", Axis)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 2 Current SP", Axis)
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("PID 2 Setpoint", False)
                End If
                If If(.SeriesVisible.ContainsKey("PID 3 Setpoint"), .SeriesVisible("PID 3 Setpoint"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("PID 3 Setpoint", True)
                    Dim Axis = If(.AxisAssignments.ContainsKey("PID 3 Setpoint"), .AxisAssignments("PID 3 Setpoint"), 0)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 3 Setpoint", Axis)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 3 Current SP", Axis)
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("PID 3 Setpoint", False)
                End If
                If If(.SeriesVisible.ContainsKey("PID 4 Setpoint"), .SeriesVisible("PID 4 Setpoint"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("PID 4 Setpoint", True)
                    Dim Axis = If(.AxisAssignments.ContainsKey("PID 4 Setpoint"), .AxisAssignments("PID 4 Setpoint"), 0)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 4 Setpoint", Axis)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 4 Current SP", Axis)
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("PID 4 Setpoint", False)
                End If

                ' The legend name follows the same rule as in Settings and is rebuilt whether or
                ' not the series is visible. CascadeSecInput1 is the prefix when
                ' SingleSetpointEnabled1 is set, otherwise CascadePriInput1, and the suffix is
                ' "Target SP" while ramping.
                If ControlMain.SingleSetpointEnabled1 = True Then
                    If ControlMain.RampEnabled1 Then
                        ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadeSecInput1 & " Target SP")
                    Else
                        ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadeSecInput1 & " Setpoint")
                    End If
                Else
                    If ControlMain.RampEnabled1 Then
                        ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadePriInput1 & " Target SP")
                    Else
                        ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadePriInput1 & " Setpoint")
                    End If
                End If

                ' Current setpoint visibility
                ControlMain.ChartManager.SetSeriesEnabled("PID 1 Current SP", If(.SeriesVisible.ContainsKey("PID 1 Current SP"), .SeriesVisible("PID 1 Current SP"), False))
                ' Current-setpoint visibility is read directly from the dialog, and a missing key
                ' hides the series. The axis was set with the matching setpoint above.
                ControlMain.ChartManager.SetSeriesEnabled("PID 2 Current SP", If(.SeriesVisible.ContainsKey("PID 2 Current SP"), .SeriesVisible("PID 2 Current SP"), False))
                ControlMain.ChartManager.SetSeriesEnabled("PID 3 Current SP", If(.SeriesVisible.ContainsKey("PID 3 Current SP"), .SeriesVisible("PID 3 Current SP"), False))
                ControlMain.ChartManager.SetSeriesEnabled("PID 4 Current SP", If(.SeriesVisible.ContainsKey("PID 4 Current SP"), .SeriesVisible("PID 4 Current SP"), False))

                ' Heat/Cool PWR visibility and axis
                If If(.SeriesVisible.ContainsKey("PID 1 Heat PWR"), .SeriesVisible("PID 1 Heat PWR"), False) Then
                    ' As in Settings, a shown power series is forced to axis 1 even if
                    ' AxisAssignments has an entry for it. Only PID 1 Heat PWR is renamed from the
                    ' cascade input.
                    ControlMain.ChartManager.SetSeriesEnabled("PID 1 Heat PWR", True)
                    If ControlMain.SingleSetpointEnabled1 = True Then
                        ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Heat PWR", ControlMain.CascadeSecInput1 & " Heat PWR")
                    Else
                        ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Heat PWR", ControlMain.CascadePriInput1 & " Heat PWR")
                    End If
                    ControlMain.ChartManager.SetSeriesYAxis("PID 1 Heat PWR", 1)
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("PID 1 Heat PWR", False)
                End If
                If If(.SeriesVisible.ContainsKey("PID 2 Heat PWR"), .SeriesVisible("PID 2 Heat PWR"), False) Then
                    ' PID 2 to 4 heat power keep their default names; only their visibility and
                    ' axis are set.
                    ControlMain.ChartManager.SetSeriesEnabled("PID 2 Heat PWR", True)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 2 Heat PWR", 1)
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("PID 2 Heat PWR", False)
                End If
                If If(.SeriesVisible.ContainsKey("PID 3 Heat PWR"), .SeriesVisible("PID 3 Heat PWR"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("PID 3 Heat PWR", True)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 3 Heat PWR", 1)
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("PID 3 Heat PWR", False)
                End If
                If If(.SeriesVisible.ContainsKey("PID 4 Heat PWR"), .SeriesVisible("PID 4 Heat PWR"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("PID 4 Heat PWR", True)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 4 Heat PWR", 1)
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("PID 4 Heat PWR", False)
                End If

                ' Cool power series follow the same rule: shown means axis 1, and hidden leaves
                ' the axis as it was.
                If If(.SeriesVisible.ContainsKey("PID 1 Cool PWR"), .SeriesVisible("PID 1 Cool PWR"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("PID 1 Cool PWR", True)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 1 Cool PWR", 1)
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("PID 1 Cool PWR", False)
                End If
                If If(.SeriesVisible.ContainsKey("PID 2 Cool PWR"), .SeriesVisible("PID 2 Cool PWR"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("PID 2 Cool PWR", True)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 2 Cool PWR", 1)
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("PID 2 Cool PWR", False)
                End If
                If If(.SeriesVisible.ContainsKey("PID 3 Cool PWR"), .SeriesVisible("PID 3 Cool PWR"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("PID 3 Cool PWR", True)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 3 Cool PWR", 1)
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("PID 3 Cool PWR", False)
                End If
                If If(.SeriesVisible.ContainsKey("PID 4 Cool PWR"), .SeriesVisible("PID 4 Cool PWR"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("PID 4 Cool PWR", True)
                    ControlMain.ChartManager.SetSeriesYAxis("PID 4 Cool PWR", 1)
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("PID 4 Cool PWR", False)
                End If

                ' Limit visibility
                ControlMain.ChartManager.SetSeriesEnabled("Limit 1", If(.SeriesVisible.ContainsKey("Limit 1"), .SeriesVisible("Limit 1"), False))
                ' Limit 2, like Limit 1, is a plain visibility toggle with a missing key meaning
                ' hidden.
                ControlMain.ChartManager.SetSeriesEnabled("Limit 2", If(.SeriesVisible.ContainsKey("Limit 2"), .SeriesVisible("Limit 2"), False))

                ' Current setpoint and band visibility
                Dim CurrentSPVisible As Boolean = If(.SeriesVisible.ContainsKey("Current Setpoint"), .SeriesVisible("Current Setpoint"), False)
                ' CurrentSPVisible gates both bands below. With AndAlso, a band key is looked up
                ' only when the current setpoint is shown.
                ControlMain.ChartManager.SetSeriesEnabled("Current Setpoint", CurrentSPVisible)

                If CurrentSPVisible AndAlso If(.SeriesVisible.ContainsKey("High Band"), .SeriesVisible("High Band"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("High Band", True)
                    ' The tolerance comes from SetupInfoTemp, not from the dialog settings, and is
                    ' copied only when the band is shown.
                    ControlMain.HighTol1 = SetupInfoTemp.BandHigh
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("High Band", False)
                End If

                If CurrentSPVisible AndAlso If(.SeriesVisible.ContainsKey("Low Band"), .SeriesVisible("Low Band"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("Low Band", True)
                    ' LowTol1 is left unchanged whenever the low band ends up hidden.
                    ControlMain.LowTol1 = SetupInfoTemp.BandLow
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("Low Band", False)
                End If

                ' Current setpoint 2 and band visibility
                Dim CurrentSP2Visible As Boolean = If(.SeriesVisible.ContainsKey("Current Setpoint 2"), .SeriesVisible("Current Setpoint 2"), False)
                ' The second setpoint group is gated by its own CurrentSP2Visible. Its bands copy
                ' BandHigh2 and BandLow2 under the same rules.
                ControlMain.ChartManager.SetSeriesEnabled("Current Setpoint 2", CurrentSP2Visible)

                If CurrentSP2Visible AndAlso If(.SeriesVisible.ContainsKey("High Band 2"), .SeriesVisible("High Band 2"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("High Band 2", True)
                    ' HighTol2 changes only when both "Current Setpoint 2" and "High Band 2" are
                    ' shown.
                    ControlMain.HighTol2 = SetupInfoTemp.BandHigh2
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("High Band 2", False)
                End If

                If CurrentSP2Visible AndAlso If(.SeriesVisible.ContainsKey("Low Band 2"), .SeriesVisible("Low Band 2"), False) Then
                    ControlMain.ChartManager.SetSeriesEnabled("Low Band 2", True)
                    ControlMain.LowTol2 = SetupInfoTemp.BandLow2
                Else
                    ControlMain.ChartManager.SetSeriesEnabled("Low Band 2", False)
                End If

                ' Analog input visibility
                ControlMain.ChartManager.SetSeriesEnabled("Analog 11", If(.SeriesVisible.ContainsKey("Analog 11"), .SeriesVisible("Analog 11"), False))
                ' The analog series use the same two-digit names as in Settings: groups 1 to 6,
                ' inputs 1 to 4. Each falls back to hidden when its key is missing.
                ControlMain.ChartManager.SetSeriesEnabled("Analog 12", If(.SeriesVisible.ContainsKey("Analog 12"), .SeriesVisible("Analog 12"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 13", If(.SeriesVisible.ContainsKey("Analog 13"), .SeriesVisible("Analog 13"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 14", If(.SeriesVisible.ContainsKey("Analog 14"), .SeriesVisible("Analog 14"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 21", If(.SeriesVisible.ContainsKey("Analog 21"), .SeriesVisible("Analog 21"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 22", If(.SeriesVisible.ContainsKey("Analog 22"), .SeriesVisible("Analog 22"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 23", If(.SeriesVisible.ContainsKey("Analog 23"), .SeriesVisible("Analog 23"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 24", If(.SeriesVisible.ContainsKey("Analog 24"), .SeriesVisible("Analog 24"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 31", If(.SeriesVisible.ContainsKey("Analog 31"), .SeriesVisible("Analog 31"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 32", If(.SeriesVisible.ContainsKey("Analog 32"), .SeriesVisible("Analog 32"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 33", If(.SeriesVisible.ContainsKey("Analog 33"), .SeriesVisible("Analog 33"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 34", If(.SeriesVisible.ContainsKey("Analog 34"), .SeriesVisible("Analog 34"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 41", If(.SeriesVisible.ContainsKey("Analog 41"), .SeriesVisible("Analog 41"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 42", If(.SeriesVisible.ContainsKey("Analog 42"), .SeriesVisible("Analog 42"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 43", If(.SeriesVisible.ContainsKey("Analog 43"), .SeriesVisible("Analog 43"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 44", If(.SeriesVisible.ContainsKey("Analog 44"), .SeriesVisible("Analog 44"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 51", If(.SeriesVisible.ContainsKey("Analog 51"), .SeriesVisible("Analog 51"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 52", If(.SeriesVisible.ContainsKey("Analog 52"), .SeriesVisible("Analog 52"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 53", If(.SeriesVisible.ContainsKey("Analog 53"), .SeriesVisible("Analog 53"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 54", If(.SeriesVisible.ContainsKey("Analog 54"), .SeriesVisible("Analog 54"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 61", If(.SeriesVisible.ContainsKey("Analog 61"), .SeriesVisible("Analog 61"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 62", If(.SeriesVisible.ContainsKey("Analog 62"), .SeriesVisible("Analog 62"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 63", If(.SeriesVisible.ContainsKey("Analog 63"), .SeriesVisible("Analog 63"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Analog 64", If(.SeriesVisible.ContainsKey("Analog 64"), .SeriesVisible("Analog 64"), False))

                ' Variable visibility
                ControlMain.ChartManager.SetSeriesEnabled("Variable 1", If(.SeriesVisible.ContainsKey("Variable 1"), .SeriesVisible("Variable 1"), False))
                ' Variables 2 to 16 follow the Variable 1 pattern.
                ControlMain.ChartManager.SetSeriesEnabled("Variable 2", If(.SeriesVisible.ContainsKey("Variable 2"), .SeriesVisible("Variable 2"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 3", If(.SeriesVisible.ContainsKey("Variable 3"), .SeriesVisible("Variable 3"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 4", If(.SeriesVisible.ContainsKey("Variable 4"), .SeriesVisible("Variable 4"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 5", If(.SeriesVisible.ContainsKey("Variable 5"), .SeriesVisible("Variable 5"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 6", If(.SeriesVisible.ContainsKey("Variable 6"), .SeriesVisible("Variable 6"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 7", If(.SeriesVisible.ContainsKey("Variable 7"), .SeriesVisible("Variable 7"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 8", If(.SeriesVisible.ContainsKey("Variable 8"), .SeriesVisible("Variable 8"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 9", If(.SeriesVisible.ContainsKey("Variable 9"), .SeriesVisible("Variable 9"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 10", If(.SeriesVisible.ContainsKey("Variable 10"), .SeriesVisible("Variable 10"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 11", If(.SeriesVisible.ContainsKey("Variable 11"), .SeriesVisible("Variable 11"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 12", If(.SeriesVisible.ContainsKey("Variable 12"), .SeriesVisible("Variable 12"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 13", If(.SeriesVisible.ContainsKey("Variable 13"), .SeriesVisible("Variable 13"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 14", If(.SeriesVisible.ContainsKey("Variable 14"), .SeriesVisible("Variable 14"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 15", If(.SeriesVisible.ContainsKey("Variable 15"), .SeriesVisible("Variable 15"), False))
                ControlMain.ChartManager.SetSeriesEnabled("Variable 16", If(.SeriesVisible.ContainsKey("Variable 16"), .SeriesVisible("Variable 16"), False))

                ' Settings
                ControlMain.BatchTrendFlag = SetupInfoTemp.BatchRunFlag
                ' The alarm flags again move from SetupInfoTemp into ControlMain. BatchTrendFlag
                ' above copies BatchRunFlag, which this method reads but never writes.
                ControlMain.HighToleranceAlarm1 = SetupInfoTemp.HighBandTolCkBx1
                ControlMain.HighToleranceAlarm2 = SetupInfoTemp.HighBandTolCkBx2
                ControlMain.LowToleranceAlarm1 = SetupInfoTemp.LowBandTolCkBx1
                ControlMain.LowToleranceAlarm2 = SetupInfoTemp.LowBandTolCkBx2

                ' Auto-scale settings
                ControlMain.ChartManager.AutoScaleLeft = .LeftAutoScale
                ' The autoscale choices go both to the chart manager and into SetupInfoTemp, so
                ' they are kept with the other stored settings.
                ControlMain.ChartManager.AutoScaleRight = .RightAutoScale
                SetupInfoTemp.LAutoScale = .LeftAutoScale
                SetupInfoTemp.RAutoScale = .RightAutoScale

                ' Sync series colors to chart
                For Each kvp In .SeriesColors
                    ' Every colour entry is applied, including those for hidden series and keys
                    ' not named elsewhere in this method. Key spelling must match the chart
                    ' manager's series names.
                    ControlMain.ChartManager.SetSeriesColor(kvp.Key, kvp.Value)
                Next

                ' Sync graph mode (Continuous vs Batch) from SetupInfoTemp to the main window
                If SetupInfoTemp.BatchRunFlag = True Then
                    ' The mode follows SetupInfoTemp.BatchRunFlag rather than a button caption:
                    ' True selects batch mode 1 and False selects continuous mode 0. GraphMode is
                    ' assigned before SwitchGraphMode, as in Settings.
                    ControlMain.TrendModeLbl.Text = "Mode: Batch"
                    ControlMain.GraphMode = 1
                    ControlMain.SwitchGraphMode(1)
                Else
                    ControlMain.TrendModeLbl.Text = "Mode: Continuous"
                    ControlMain.GraphMode = 0
                    ControlMain.SwitchGraphMode(0)
                End If

            End With

            ' Sync ChartAppearanceSettings -> SetupInfo so individual fields match the dialog values
            ChartVisibilitySync.SyncToSetupInfo(settings.SeriesVisible, SetupInfoTemp)
            ' The collector and logging refreshes run only after SetupInfoTemp has been synced
            ' from SeriesVisible. Each is skipped when its reference is Nothing.
            If ControlMain._dataCollector IsNot Nothing Then
                ControlMain._dataCollector.RefreshSettings()
            End If
            If ControlMain._loggingService IsNot Nothing Then
                ' The logging update runs after the data collector refresh and before the chart is
                ' redrawn.
                ControlMain._loggingService.UpdateSessionParameterConfig()
            End If
            ' A single redraw comes last, after visibility, axes, names, autoscale, colours, the
            ' mode and the refresh calls.
            ControlMain.ChartManager.UpdateChart()

        Catch ex As Exception
            ' Handle exception silently
        End Try

    End Sub

End Class
