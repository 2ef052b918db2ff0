Imports ProcessView
Imports Profile.Logic
Imports ToolTip = System.Windows.Forms.ToolTip

Partial Public Class SetupGraph
    Inherits Form

    ''' <summary>
    ''' Recolours the "PID 4 Cool PWR" trace and the PIDCoolValue4 readout, and stores the
    ''' colour as Color16. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub PenColorBtn16_Click(sender As Object, e As EventArgs) Handles PenColorBtn16.Click
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If (ColorDialog1.ShowDialog()) = DialogResult.OK Then
            PenColorBtn16.BackColor = ColorDialog1.Color
            ' ColorToChartDirectorInt turns the picked Color into the integer form
            ' ChartDirector takes for series colours. If ChartManager is Nothing, the ?. skips
            ' the chart, but the label and SetupInfoTemp still change, so the saved setup
            ' keeps the new colour.
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Cool PWR", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.PIDCoolValue4.ForeColor = ColorDialog1.Color
            ' ColorToString.Convert gives the text form that the setup holds, unlike the
            ' integer form the chart gets.
            SetupInfoTemp.Color16 = ColorToString.Convert(ColorDialog1.Color)
            ColorDialog1.Dispose()
            ' Redraws after the series colour is set, so the new pen shows at once rather than
            ' on the next chart refresh.
            ControlMain.ChartManager?.UpdateChart()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Handles CurSPColorBtn1: recolours the "Current Setpoint" trace and the CurrentSetpoint1
    ''' readout, and stores the colour as Color17. It uses the same steps as the cool-power
    ''' handler.
    ''' </summary>
    Private Sub PenColorBtn17_Click(sender As Object, e As EventArgs) Handles CurSPColorBtn1.Click
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If (ColorDialog1.ShowDialog()) = DialogResult.OK Then
            CurSPColorBtn1.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.CurrentSetpoint1.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color17 = ColorToString.Convert(ColorDialog1.Color)
            ColorDialog1.Dispose()
            ControlMain.ChartManager?.UpdateChart()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Recolours the "Limit 1" trace and the LimitValue1 readout, and stores the colour as
    ''' Color18. Here the redraw comes before the dialog is disposed; the colour has already
    ''' been read, so the result is the same.
    ''' </summary>
    Private Sub PenColorBtn18_Click(sender As Object, e As EventArgs) Handles PenColorBtn18.Click
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If (ColorDialog1.ShowDialog()) = DialogResult.OK Then
            PenColorBtn18.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Limit 1", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.LimitValue1.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color18 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Recolours the "Limit 2" trace and the LimitValue2 readout, and stores the colour as
    ''' Color19.
    ''' </summary>
    Private Sub PenColorBtn19_Click(sender As Object, e As EventArgs) Handles PenColorBtn19.Click
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If (ColorDialog1.ShowDialog()) = DialogResult.OK Then
            PenColorBtn19.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Limit 2", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.LimitValue2.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color19 = ColorToString.Convert(ColorDialog1.Color)
            ColorDialog1.Dispose()
            ControlMain.ChartManager?.UpdateChart()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Moves the zone 1 traces. Index 0 means axis 0 (left), and any other index means axis 1
    ''' (right). Besides "Zone 1", it moves the Setpoint and Current SP series of the PID loop
    ''' named by ZoneLoopComboBox1. Values 0 to 3 map to PID 1 to 4, values 4 and 5 to PID 1,
    ''' and values 6 and 7 to PID 2. Any other value moves only the zone trace. Example: loop
    ''' value 6 with right chosen sends "Zone 1", "PID 2 Setpoint" and "PID 2 Current SP" to
    ''' axis 1.
    ''' </summary>
    Private Sub AxisComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AxisComboBox1.SelectedIndexChanged
        If IsLoaded = True Then
            Try
                ' The outer Try swallows any exception without a message. Because AxisSelect1
                ' is written last, a failure anywhere before it leaves the stored axis
                ' unchanged while some series may already have moved.
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                If ControlMain IsNot Nothing Then
                    ' Only index 0 counts as left. A SelectedIndex of -1 (no selection) falls
                    ' into the right-axis branch.
                    If AxisComboBox1.SelectedIndex = 0 Then
                        ControlMain.ChartManager?.SetSeriesYAxis("Zone 1", 0)
                        Select Case SetupInfoTemp.ZoneLoopComboBox1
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
                            Case 4 'Disable sets to PID one
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                            Case 5 'Follow mode sets to PID 1
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                            Case 6
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                            Case 7 'Follow mode sets to PID 2
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                        End Select
                        'Left Axis
                    Else
                        ' Right-axis branch. It also shows RAutoScaleLbl on the main window,
                        ' which the left branch never hides.
                        ControlMain.ChartManager?.SetSeriesYAxis("Zone 1", 1)
                        Select Case SetupInfoTemp.ZoneLoopComboBox1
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
                            'Follow mode is the same. We are only switching the axis to the respective side.
                            Case 4 'Disable sets to PID one
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                            Case 5 'Follow mode sets to PID 1
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                            Case 6
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                            Case 7 'Follow mode sets to PID 2
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                        End Select
                        'Right Axis
                        ControlMain.RAutoScaleLbl.Visible = True
                    End If

                    Try
                        ' And binds tighter than Or, so this reads (channel < 4 And channel <>
                        ' 0) Or channel = 20, and the non-short-circuit operators evaluate
                        ' every operand. Channel 2 passes, channel 20 passes, and channels 0
                        ' and 4 fail.
                        If (SetupInfoTemp.F4ChannelNumber < 4) And (SetupInfoTemp.F4ChannelNumber <> 0) Or (SetupInfoTemp.F4ChannelNumber = 20) Then
                            ' Both choices move "Current Setpoint", "High Band" and
                            ' "Low Band": index 0 sends them to axis 0, and any other index
                            ' sends them to axis 1, like the zone 2 handler, which moves its
                            ' band series both ways.
                            If AxisComboBox1.SelectedIndex <> 0 Then
                                ControlMain.ChartManager?.SetSeriesYAxis("Current Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("High Band", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("Low Band", 1)
                            Else
                                ControlMain.ChartManager?.SetSeriesYAxis("Current Setpoint", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("High Band", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("Low Band", 0)
                            End If
                        End If
                    Catch 'If F4 not installed
                    End Try
                    ' Reached even when the inner Try caught an error, because that catch is
                    ' empty and falls through. The index is stored after every chart move.
                    SetupInfoTemp.AxisSelect1 = AxisComboBox1.SelectedIndex
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same mapping as zone 1, using ZoneLoopComboBox2 and the "Zone 2" trace. The right branch
    ''' also shows this form's right-scale checkbox and the YRH min and max buttons. Its band
    ''' step moves the "2" band series to whichever side was picked.
    ''' </summary>
    Private Sub AxisComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AxisComboBox2.SelectedIndexChanged
        If IsLoaded = True Then
            Try
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If ControlMain IsNot Nothing Then
                    If AxisComboBox2.SelectedIndex = 0 Then
                        ControlMain.ChartManager?.SetSeriesYAxis("Zone 2", 0)
                        Select Case SetupInfoTemp.ZoneLoopComboBox2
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
                            Case 4 'Disable sets to PID one
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                            Case 5 'Follow mode sets to PID 1
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                            Case 6
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                            Case 7 'Follow mode sets to PID 2
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                        End Select
                    Else
                        ' These controls are shown before any series moves, so they stay
                        ' visible even if a later call throws into the outer catch.
                        RightScaleCkBx.Visible = True
                        YRHmaxBtn.Visible = True
                        YRHminBtn.Visible = True
                        ControlMain.ChartManager?.SetSeriesYAxis("Zone 2", 1)
                        Select Case SetupInfoTemp.ZoneLoopComboBox2
                            Case 0
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                            Case 1
                                ' The two calls are in the opposite order to the other cases;
                                ' each only sets one named series' axis.
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                            Case 2
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 1)
                            Case 3
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 1)
                            Case 4 'Disable sets to PID one
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                            Case 5 'Follow mode sets to PID 1
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                            Case 6
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                            Case 7 'Follow mode sets to PID 2
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                        End Select
                        ControlMain.RAutoScaleLbl.Visible = True
                    End If

                    Try
                        ' Same channel gate as zone 1: (channel < 4 And channel <> 0) Or
                        ' channel = 20. Here both choices move the band series: index 0 sends
                        ' them to axis 0, and any other index sends them to axis 1.
                        If (SetupInfoTemp.F4ChannelNumber < 4) And (SetupInfoTemp.F4ChannelNumber <> 0) Or (SetupInfoTemp.F4ChannelNumber = 20) Then
                            If AxisComboBox2.SelectedIndex = 0 Then
                                ControlMain.ChartManager?.SetSeriesYAxis("Current Setpoint 2", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("High Band 2", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("Low Band 2", 0)
                            Else
                                ControlMain.ChartManager?.SetSeriesYAxis("Current Setpoint 2", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("High Band 2", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("Low Band 2", 1)
                                ' These repeat the showing done in the right-axis branch above
                                ' and have no further effect when both run.
                                RightScaleCkBx.Visible = True
                                YRHmaxBtn.Visible = True
                                YRHminBtn.Visible = True
                            End If
                        End If
                    Catch
                    End Try
                    ' Stored after the band step, including when that step's own catch
                    ' swallowed an error.
                    SetupInfoTemp.AxisSelect2 = AxisComboBox2.SelectedIndex
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Moves the zone 3 traces, with index 0 for left and any other index for right. Only
    ''' ZoneLoopComboBox3 values 0, 2 and 6 move setpoint series: 0 and 6 map to PID 2, and 2
    ''' maps to PID 3. Other values move only "Zone 3". There is no band-series step, and the
    ''' right branch shows RAutoScaleLbl but not this form's right-scale controls.
    ''' </summary>
    Private Sub AxisComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AxisComboBox3.SelectedIndexChanged
        If IsLoaded = True Then
            Try
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If ControlMain IsNot Nothing Then
                    If AxisComboBox3.SelectedIndex = 0 Then
                        ControlMain.ChartManager?.SetSeriesYAxis("Zone 3", 0)
                        ' Example: loop value 2 with left chosen sends "Zone 3", "PID 3
                        ' Setpoint" and "PID 3 Current SP" to axis 0. Loop value 1 would move
                        ' "Zone 3" alone.
                        Select Case SetupInfoTemp.ZoneLoopComboBox3
                            Case 0
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                            Case 2
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 0)
                            Case 6
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                        End Select
                    Else
                        ControlMain.ChartManager?.SetSeriesYAxis("Zone 3", 1)
                        Select Case SetupInfoTemp.ZoneLoopComboBox3
                            Case 0
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                            Case 2
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 1)
                            Case 6
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                        End Select
                        ControlMain.RAutoScaleLbl.Visible = True
                    End If

                    ' Stored last, so an exception caught by the outer Try leaves AxisSelect3
                    ' holding its previous value.
                    SetupInfoTemp.AxisSelect3 = AxisComboBox3.SelectedIndex
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
