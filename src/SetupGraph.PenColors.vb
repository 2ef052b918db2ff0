Imports Profile.GlobalData
Imports ProfileView
Imports ChartDirector.Net.Desktop.Controls



Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Colors"


    ''' <summary>
    ''' Zone 3 pen. This is the only zone handler that also acts when F4ChannelNumber is non-zero,
    ''' picking the label from ControlMain.Cascade1Used instead of from WELVIMEXConfig.
    ''' </summary>
    Private Sub PenColorBtn3_Click(sender As Object, e As EventArgs) Handles PenColorBtn3.Click

        ' Called first on every click with the form's caption, all held references and Me.
        ' ControlMain and SetupInfoTemp are dereferenced afterwards without a Nothing check, so
        ' both must be set by the time this returns.
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' Any result other than OK skips all updates, so the button, labels, chart and stored
        ' setup keep their previous colours.
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PenColorBtn3.BackColor = ColorDialog1.Color
            ' With a non-zero channel number, Cascade1Used true sends the colour to ZoneValue2,
            ' otherwise ZoneValue3. With channel 0 this block is skipped and the Select Case below
            ' decides.
            If SetupInfoTemp.F4ChannelNumber <> 0 Then
                If ControlMain.Cascade1Used Then
                    ControlMain.ZoneValue2.ForeColor = ColorDialog1.Color
                Else
                    ControlMain.ZoneValue3.ForeColor = ColorDialog1.Color
                End If
            End If
            ' Uses the null-conditional operator, so with no ChartManager the chart calls are
            ' skipped while the label and stored setup still change. The series is named "Zone 3"
            ' whichever label was recoloured.
            ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(ColorDialog1.Color))
            ' Stored as a string in the setup, which is how the choice outlives this dialog.
            SetupInfoTemp.Color3 = ColorToString.Convert(ColorDialog1.Color)
            ' Only a zero channel number reaches the WELVIMEXConfig mapping. Re-setting "Zone 3" inside
            ' each case repeats the colour already set above, so the series ends up the same
            ' either way.
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ' The label that shows zone 3 moves with the configuration. Configs "3" and "4"
                ' use ZoneValue3, and "7" through "9" and "A" through "C" use ZoneValue2. Any
                ' other value recolours no label in this block.
                Select Case SetupInfoTemp.WELVIMEXConfig
                    Case "3"
                        ControlMain.ZoneValue3.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "4"
                        ControlMain.ZoneValue3.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(ColorDialog1.Color))
                    ' For example, channel 0 with WELVIMEXConfig "8" recolours ZoneValue2 and the "Zone
                    ' 3" series, and ZoneValue3 keeps its old colour.
                    Case "7"
                        ControlMain.ZoneValue2.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "8"
                        ControlMain.ZoneValue2.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "9"
                        ControlMain.ZoneValue2.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "A"
                        ControlMain.ZoneValue2.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "B"
                        ControlMain.ZoneValue2.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "C"
                        ControlMain.ZoneValue2.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(ColorDialog1.Color))
                End Select
            End If
            ' Redraws once after the series colour has been set, so the chart shows the new pen.
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ' The cancel path only disposes the dialog. No display or setup value is touched.
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Zone 4 pen. Color4 is always stored on OK, but the label and the "Zone 4" series change only
    ''' for channel 0 and a listed WELVIMEXConfig.
    ''' </summary>
    Private Sub PenColorBtn4_Click(sender As Object, e As EventArgs) Handles PenColorBtn4.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PenColorBtn4.BackColor = ColorDialog1.Color
            SetupInfoTemp.Color4 = ColorToString.Convert(ColorDialog1.Color)
            ' With a non-zero channel number, or an unlisted config such as "3" or "7", this
            ' handler never calls SetSeriesColor for "Zone 4". Only the button and stored string
            ' change before the redraw.
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                Select Case SetupInfoTemp.WELVIMEXConfig
                    ' Config "4" shows zone 4 in ZoneValue4, and configs "8" and "9" show it one
                    ' label lower, in ZoneValue3.
                    Case "4"
                        ControlMain.ZoneValue4.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 4", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "8"
                        ControlMain.ZoneValue3.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 4", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "9"
                        ControlMain.ZoneValue3.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 4", ColorToChartDirectorInt(ColorDialog1.Color))
                    ' Configs "A", "B" and "C" show zone 4 in CascadeInnerValueLbl2 rather than in
                    ' a ZoneValue label.
                    Case "A"
                        ControlMain.CascadeInnerValueLbl2.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 4", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "B"
                        ControlMain.CascadeInnerValueLbl2.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 4", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "C"
                        ControlMain.CascadeInnerValueLbl2.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 4", ColorToChartDirectorInt(ColorDialog1.Color))
                End Select
            End If

            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Zone 5 pen. The label and series change only when the channel number is 0 and WELVIMEXConfig is
    ''' "9", "B" or "C". Otherwise only Color5 and the button change.
    ''' </summary>
    Private Sub PenColorBtn5_Click(sender As Object, e As EventArgs) Handles PenColorBtn5.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PenColorBtn5.BackColor = ColorDialog1.Color
            SetupInfoTemp.Color5 = ColorToString.Convert(ColorDialog1.Color)
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                Select Case SetupInfoTemp.WELVIMEXConfig
                    ' Config "9" puts zone 5 in ZoneValue4, while "B" and "C" put it in
                    ' ZoneValue3. For example, config "B" recolours ZoneValue3 and the "Zone 5"
                    ' series.
                    Case "9"
                        ControlMain.ZoneValue4.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 5", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "B"
                        ControlMain.ZoneValue3.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 5", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "C"
                        ControlMain.ZoneValue3.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 5", ColorToChartDirectorInt(ColorDialog1.Color))
                End Select
            End If

            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Zone 6 pen. Only config "C" with channel number 0 recolours a label and the "Zone 6" series.
    ''' Color6 is stored in every OK case.
    ''' </summary>
    Private Sub PenColorBtn6_Click(sender As Object, e As EventArgs) Handles PenColorBtn6.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PenColorBtn6.BackColor = ColorDialog1.Color
            SetupInfoTemp.Color6 = ColorToString.Convert(ColorDialog1.Color)
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ' A single configuration reaches a sixth zone, so an If takes the place of a
                ' Select Case here, with ZoneValue4 as the label for zone 6.
                If SetupInfoTemp.WELVIMEXConfig = "C" Then
                    ControlMain.ZoneValue4.ForeColor = ColorDialog1.Color
                    ControlMain.ChartManager?.SetSeriesColor("Zone 6", ColorToChartDirectorInt(ColorDialog1.Color))
                End If
            End If
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' PID 1 heat pen. Unlike the zone pens, the PID pens map to a fixed label and series, with no
    ''' check of the channel number or WELVIMEXConfig.
    ''' </summary>
    Private Sub PenColorBtn9_Click(sender As Object, e As EventArgs) Handles PenColorBtn9.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PenColorBtn9.BackColor = ColorDialog1.Color
            ' The series name must match the name under which the chart manager registered the
            ' series, here "PID 1 Heat PWR". The label PIDHeatValue1 is set to the same colour.
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Heat PWR", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.PIDHeatValue1.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color9 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' PID 1 cool pen. It writes Color10, the "PID 1 Cool PWR" series and the PIDCoolValue1 label.
    ''' </summary>
    Private Sub PenColorBtn10_Click(sender As Object, e As EventArgs) Handles PenColorBtn10.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PenColorBtn10.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Cool PWR", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.PIDCoolValue1.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color10 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
            ControlMain.ChartManager?.UpdateChart()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' PID 2 heat pen. It writes Color11, the "PID 2 Heat PWR" series and the PIDHeatValue2 label,
    ''' following the same steps as the PID 1 heat handler.
    ''' </summary>
    Private Sub PenColorBtn11_Click(sender As Object, e As EventArgs) Handles PenColorBtn11.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PenColorBtn11.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Heat PWR", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.PIDHeatValue2.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color11 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' PID 2 cool pen. It writes Color12, the "PID 2 Cool PWR" series and the PIDCoolValue2 label.
    ''' </summary>
    Private Sub PenColorBtn12_Click(sender As Object, e As EventArgs) Handles PenColorBtn12.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PenColorBtn12.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Cool PWR", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.PIDCoolValue2.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color12 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' PID 3 heat pen. It writes Color13, the "PID 3 Heat PWR" series and the PIDHeatValue3 label.
    ''' </summary>
    Private Sub PenColorBtn13_Click(sender As Object, e As EventArgs) Handles PenColorBtn13.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PenColorBtn13.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Heat PWR", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.PIDHeatValue3.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color13 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' PID 3 cool pen. It writes Color14, the "PID 3 Cool PWR" series and the PIDCoolValue3 label.
    ''' </summary>
    Private Sub PenColorBtn14_Click(sender As Object, e As EventArgs) Handles PenColorBtn14.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PenColorBtn14.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Cool PWR", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.PIDCoolValue3.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color14 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' PID 4 heat pen. It writes Color15, the "PID 4 Heat PWR" series and the PIDHeatValue4 label.
    ''' Here the dialog is disposed before the chart is redrawn, which works because the redraw
    ''' reads only the series colours already set.
    ''' </summary>
    Private Sub PenColorBtn15_Click(sender As Object, e As EventArgs) Handles PenColorBtn15.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PenColorBtn15.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Heat PWR", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.PIDHeatValue4.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color15 = ColorToString.Convert(ColorDialog1.Color)
            ColorDialog1.Dispose()
            ' Redraws after the series colour change so the new PID 4 heat pen shows on the live
            ' chart.
            ControlMain.ChartManager?.UpdateChart()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

#End Region

End Class
