Imports Nancy.Extensions
Imports ProcessView.clsLogUtility
Imports ProcessView.General

Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handlers for 11 to 16 repeat this body, changing only the button, the series name text
    ''' and the SetupInfoTemp property, so an edit here must be copied to all seven.
    ''' </summary>
    Private Sub VarBtn10_Click(sender As Object, e As EventArgs) Handles VarBtn10.Click
        ' Called with the same field list before the dialog opens, in every handler.
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName,
                        Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me,
                        PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' Only an OK result changes anything; Cancel or closing the dialog leaves the button, the
        ' chart line and the stored setting as they were.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            VarBtn10.BackColor = ColorDialog1.Color
            ' The ?. operator skips the call when ChartManager is Nothing, yet the button and
            ' SetupInfoTemp still take the new colour. The series is chosen by its name text, and
            ' the Color is converted to an integer before it reaches the chart.
            ControlMain.ChartManager?.SetSeriesColor("Variable 10", ColorToChartDirectorInt(ColorDialog1.Color))
            ' ColorToString.Convert turns the colour into text, so the setting holds a string
            ' rather than a Color.
            SetupInfoTemp.VarBtn10 = ColorToString.Convert(ColorDialog1.Color)
            ' Runs after SetSeriesColor so the redrawn line shows the new colour at once; it is
            ' also skipped when ChartManager is Nothing.
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as VarBtn10_Click, applied to series "Variable 11" and SetupInfoTemp.VarBtn11.
    ''' </summary>
    Private Sub VarBtn11_Click(sender As Object, e As EventArgs) Handles VarBtn11.Click
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName,
                        Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me,
                        PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' A cancelled dialog leaves the Variable 11 button, line and setting unchanged.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            VarBtn11.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Variable 11", ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.VarBtn11 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same steps for series "Variable 12" and SetupInfoTemp.VarBtn12.
    ''' </summary>
    Private Sub VarBtn12_Click(sender As Object, e As EventArgs) Handles VarBtn12.Click
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName,
                        Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me,
                        PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            VarBtn12.BackColor = ColorDialog1.Color
            ' The name text here is the only thing tying this button to its chart line.
            ControlMain.ChartManager?.SetSeriesColor("Variable 12", ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.VarBtn12 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same steps for series "Variable 13" and SetupInfoTemp.VarBtn13.
    ''' </summary>
    Private Sub VarBtn13_Click(sender As Object, e As EventArgs) Handles VarBtn13.Click
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName,
                        Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me,
                        PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            VarBtn13.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Variable 13", ColorToChartDirectorInt(ColorDialog1.Color))
            ' Stores the colour as text, the same way as the other handlers.
            SetupInfoTemp.VarBtn13 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same steps for series "Variable 14" and SetupInfoTemp.VarBtn14.
    ''' </summary>
    Private Sub VarBtn14_Click(sender As Object, e As EventArgs) Handles VarBtn14.Click
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName,
                        Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me,
                        PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            VarBtn14.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Variable 14", ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.VarBtn14 = ColorToString.Convert(ColorDialog1.Color)
            ' The redraw comes after the recolour and the store, as in every handler.
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same steps for series "Variable 15" and SetupInfoTemp.VarBtn15.
    ''' </summary>
    Private Sub VarBtn15_Click(sender As Object, e As EventArgs) Handles VarBtn15.Click
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName,
                        Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me,
                        PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            VarBtn15.BackColor = ColorDialog1.Color
            ' Without a ChartManager only the button and the stored setting change.
            ControlMain.ChartManager?.SetSeriesColor("Variable 15", ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.VarBtn15 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same steps for series "Variable 16", the highest variable this form colours, and
    ''' SetupInfoTemp.VarBtn16.
    ''' </summary>
    Private Sub VarBtn16_Click(sender As Object, e As EventArgs) Handles VarBtn16.Click
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName,
                        Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me,
                        PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            VarBtn16.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Variable 16", ColorToChartDirectorInt(ColorDialog1.Color))
            ' Written only on OK, so the previous setting survives a cancel.
            SetupInfoTemp.VarBtn16 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub
End Class
