Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles channel 12. It first notifies SelectForm, then shows the shared dialog, and on OK
    ''' applies the colour in a fixed order: button, chart series, both labels, setup data, then one
    ''' chart refresh.
    ''' </summary>
    Private Sub AInBtn12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AinBtn12.Click

        ' This runs before the dialog opens, so SelectForm.Used is called on every click, even
        ' when the user then cancels.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        ' Only OK applies the colour. Cancel or closing the dialog leaves the button, chart,
        ' labels and setup data as they were.
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AinBtn12.BackColor = ColorDialog1.Color
            ' ChartDirector takes colours as integers rather than System.Drawing.Color, hence the
            ' conversion. The series is found by the literal name "Analog 12", which has to match
            ' the name under which the chart manager created it. If ChartManager is Nothing, this
            ' line and the refresh are skipped, but the labels and setup data are still updated.
            ControlMain.ChartManager?.SetSeriesColor("Analog 12", ColorToChartDirectorInt(ColorDialog1.Color))
            ' The unit label and the live value label both get the picked colour, so each reading
            ' matches its chart trace.
            Analog.UnitLbl12.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl12.ForeColor = ColorDialog1.Color
            ' The setup data stores the text form produced by ColorToString.Convert, not the Color
            ' value itself.
            SetupInfoTemp.AInColor12 = ColorToString.Convert(ColorDialog1.Color)
            ' The chart is refreshed once, after the series colour has been set, so the redraw
            ' picks up the new colour in a single pass.
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as channel 12, keyed by 13: series "Analog 13", UnitLbl13, AinValueLbl13 and
    ''' AInColor13.
    ''' </summary>
    Private Sub AInBtn13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AinBtn13.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AinBtn13.BackColor = ColorDialog1.Color
            ' The key must agree across the series string and the three member names. A mismatch
            ' would give one channel's labels a colour different from the trace they describe.
            ControlMain.ChartManager?.SetSeriesColor("Analog 13", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl13.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl13.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor13 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Channel 14 handler. The button field here is spelled AInBtn14, while the two above use
    ''' AinBtn; either spelling binds the same control.
    ''' </summary>
    Private Sub AInBtn14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AInBtn14.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AInBtn14.BackColor = ColorDialog1.Color
            ' With no chart manager, the button, labels and setup data still change, and the chart
            ' keeps its old colour until something else recolours the series.
            ControlMain.ChartManager?.SetSeriesColor("Analog 14", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl14.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl14.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor14 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Channel 21 handler. For example, picking a colour here ends with series "Analog 21"
    ''' recoloured, UnitLbl21 and AinValueLbl21 recoloured, and AInColor21 holding the colour's text
    ''' form.
    ''' </summary>
    Private Sub AInBtn21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AInBtn21.Click

        ' SelectForm.Used receives Me as well as Me.Text, so the callee gets both this form and
        ' its caption.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AInBtn21.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 21", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl21.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl21.ForeColor = ColorDialog1.Color
            ' The stored text is what the setup data keeps for this channel, so it holds only the
            ' latest confirmed choice; an earlier pick that was later replaced leaves no trace
            ' here.
            SetupInfoTemp.AInColor21 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Channel 22 handler, following the same order. The button is recoloured first, so it changes
    ''' even if a later step fails.
    ''' </summary>
    Private Sub AInBtn22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AInBtn22.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AInBtn22.BackColor = ColorDialog1.Color
            ' The series name string is the only link between this button and its chart trace.
            ' Renaming the series in the chart manager requires changing this literal too.
            ControlMain.ChartManager?.SetSeriesColor("Analog 22", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl22.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl22.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor22 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Channel 23 handler: series "Analog 23", labels UnitLbl23 and AinValueLbl23, setup field
    ''' AInColor23.
    ''' </summary>
    Private Sub AInBtn23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AInBtn23.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AInBtn23.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 23", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl23.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl23.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor23 = ColorToString.Convert(ColorDialog1.Color)
            ' UpdateChart comes after SetSeriesColor and, like it, is skipped when ChartManager is
            ' Nothing.
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Channel 24 handler, completing the 21 to 24 group with the same steps.
    ''' </summary>
    Private Sub AInBtn24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AInBtn24.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AInBtn24.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 24", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl24.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl24.ForeColor = ColorDialog1.Color
            ' The conversion to text happens at the moment of the pick, from the same
            ' ColorDialog1.Color read that coloured the button.
            SetupInfoTemp.AInColor24 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Channel 31 handler. The key is 31 for the series, labels and setup field.
    ''' </summary>
    Private Sub AInBtn31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AInBtn31.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AInBtn31.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 31", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl31.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl31.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor31 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Channel 32 handler, wired through Handles AInBtn32.Click, with key 32 throughout.
    ''' </summary>
    Private Sub AInBtn32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AInBtn32.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AInBtn32.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 32", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl32.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl32.ForeColor = ColorDialog1.Color
            ' The setup field is written after the Analog labels, so Analog must be assigned or
            ' this value is never reached.
            SetupInfoTemp.AInColor32 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Channel 33 handler, identical in order to the others, with key 33.
    ''' </summary>
    Private Sub AInBtn33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AInBtn33.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AInBtn33.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 33", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl33.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl33.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor33 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Channel 34 handler. Its series name "Analog 34" must stay paired with UnitLbl34,
    ''' AinValueLbl34 and AInColor34.
    ''' </summary>
    Private Sub AInBtn34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AInBtn34.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AInBtn34.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 34", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl34.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl34.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor34 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Channel 41 handler. The same steps apply, with key 41.
    ''' </summary>
    Private Sub AInBtn41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AInBtn41.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AInBtn41.BackColor = ColorDialog1.Color
            ' As in every handler, the chart receives the integer form of the colour while the
            ' WinForms controls take the Color directly.
            ControlMain.ChartManager?.SetSeriesColor("Analog 41", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl41.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl41.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor41 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Channel 42 handler, the last in the set. It keeps the same call to SelectForm, the same
    ''' dialog and the same order of updates.
    ''' </summary>
    Private Sub AInBtn42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AInBtn42.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            AInBtn42.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 42", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl42.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl42.ForeColor = ColorDialog1.Color
            ' After OK, the setup data holds the text form of the colour chosen for channel 42. A
            ' cancelled dialog leaves the previous value in place.
            SetupInfoTemp.AInColor42 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub
End Class
