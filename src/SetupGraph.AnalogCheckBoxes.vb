Imports ChartDirector
Imports ProcessView.SelectForm
Imports System.Text
Imports System.IO.Ports
Imports Nancy.Extensions

Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form

    'This Form's Instances

    ''' <summary>
    ''' Shows or hides the "Analog 41" pen on the live chart, relabels the box "On" or "Off" and
    ''' records the check state in the settings object.
    ''' </summary>
    Private Sub AinCkBx41_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx41.CheckedChanged
        ' Nothing below runs until IsLoaded is True.
        If IsLoaded Then
            ' The handler also does nothing when the form caption is exactly "Setup Graph" or
            ' empty. A caption of "Setup Graph" leaves both the chart and SetupInfoTemp unchanged,
            ' even after IsLoaded is True.
            If Not (Text = "Setup Graph") And Not (Text = "") Then
                ' Called before the chart is touched. It passes the caption, every form reference
                ' and Me, so later lines run only after SelectForm.Used returns without an
                ' exception.
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' ChartManager is reached with ?., so when it is Nothing the chart calls are
                ' skipped. The box text and the saved state are still updated. ControlMain itself
                ' is read without a null check.
                If AinCkBx41.Checked Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 41", True)
                    AinCkBx41.Text = "On"
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 41", True)
                    ' The legend name is read from SlotTxBx41 each time the pen is switched on, so
                    ' a slot name edited since the last switch shows up here.
                    ControlMain.ChartManager?.SetSeriesDisplayName("Analog 41", SetupInfoTemp.SlotTxBx41)
                Else
                    ' Switching off only disables the series. It calls neither
                    ' SetSeriesLegendVisible nor SetSeriesDisplayName.
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 41", False)
                    AinCkBx41.Text = "Off"
                End If
                ' Saves the CheckState value rather than a Boolean, in both branches, after the
                ' chart has been updated.
                SetupInfoTemp.AinPenCkBx41 = AinCkBx41.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as the "Analog 41" handler, for the pen "Analog 42".
    ''' </summary>
    Private Sub AinCkBx42_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx42.CheckedChanged
        If IsLoaded Then
            If Not (Text = "Setup Graph") And Not (Text = "") Then
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If AinCkBx42.Checked Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 42", True)
                    AinCkBx42.Text = "On"
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 42", True)
                    ' The series string, the SlotTxBx field and the AinPenCkBx field below must
                    ' all carry the same number as the box, 42 here.
                    ControlMain.ChartManager?.SetSeriesDisplayName("Analog 42", SetupInfoTemp.SlotTxBx42)
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 42", False)
                    AinCkBx42.Text = "Off"
                End If
                SetupInfoTemp.AinPenCkBx42 = AinCkBx42.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles "Analog 43" with the same guards and order of steps.
    ''' </summary>
    Private Sub AinCkBx43_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx43.CheckedChanged
        If IsLoaded Then
            If Not (Text = "Setup Graph") And Not (Text = "") Then
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If AinCkBx43.Checked Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 43", True)
                    AinCkBx43.Text = "On"
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 43", True)
                    ControlMain.ChartManager?.SetSeriesDisplayName("Analog 43", SetupInfoTemp.SlotTxBx43)
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 43", False)
                    AinCkBx43.Text = "Off"
                End If
                ' The AinPenCkBx43 value written here is stored from the box's CheckState.
                SetupInfoTemp.AinPenCkBx43 = AinCkBx43.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles "Analog 44", the last of the first group of four.
    ''' </summary>
    Private Sub AinCkBx44_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx44.CheckedChanged
        If IsLoaded Then
            If Not (Text = "Setup Graph") And Not (Text = "") Then
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If AinCkBx44.Checked Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 44", True)
                    AinCkBx44.Text = "On"
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 44", True)
                    ControlMain.ChartManager?.SetSeriesDisplayName("Analog 44", SetupInfoTemp.SlotTxBx44)
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 44", False)
                    AinCkBx44.Text = "Off"
                End If
                SetupInfoTemp.AinPenCkBx44 = AinCkBx44.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Start of the 51 to 54 group. The steps are identical, only the number changes.
    ''' </summary>
    Private Sub AinCkBx51_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx51.CheckedChanged
        If IsLoaded Then
            If Not (Text = "Setup Graph") And Not (Text = "") Then
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If AinCkBx51.Checked Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 51", True)
                    AinCkBx51.Text = "On"
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 51", True)
                    ' Display name comes from SlotTxBx51 when the pen is enabled.
                    ControlMain.ChartManager?.SetSeriesDisplayName("Analog 51", SetupInfoTemp.SlotTxBx51)
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 51", False)
                    AinCkBx51.Text = "Off"
                End If
                SetupInfoTemp.AinPenCkBx51 = AinCkBx51.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles "Analog 52".
    ''' </summary>
    Private Sub AinCkBx52_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx52.CheckedChanged
        If IsLoaded Then
            If Not (Text = "Setup Graph") And Not (Text = "") Then
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If AinCkBx52.Checked Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 52", True)
                    AinCkBx52.Text = "On"
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 52", True)
                    ControlMain.ChartManager?.SetSeriesDisplayName("Analog 52", SetupInfoTemp.SlotTxBx52)
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 52", False)
                    AinCkBx52.Text = "Off"
                End If
                SetupInfoTemp.AinPenCkBx52 = AinCkBx52.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles "Analog 53".
    ''' </summary>
    Private Sub AinCkBx53_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx53.CheckedChanged
        If IsLoaded Then
            If Not (Text = "Setup Graph") And Not (Text = "") Then
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If AinCkBx53.Checked Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 53", True)
                    AinCkBx53.Text = "On"
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 53", True)
                    ControlMain.ChartManager?.SetSeriesDisplayName("Analog 53", SetupInfoTemp.SlotTxBx53)
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 53", False)
                    AinCkBx53.Text = "Off"
                End If
                SetupInfoTemp.AinPenCkBx53 = AinCkBx53.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles "Analog 54".
    ''' </summary>
    Private Sub AinCkBx54_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx54.CheckedChanged
        If IsLoaded Then
            If Not (Text = "Setup Graph") And Not (Text = "") Then
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If AinCkBx54.Checked Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 54", True)
                    AinCkBx54.Text = "On"
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 54", True)
                    ControlMain.ChartManager?.SetSeriesDisplayName("Analog 54", SetupInfoTemp.SlotTxBx54)
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 54", False)
                    AinCkBx54.Text = "Off"
                End If
                ' Written whether the box was checked or cleared.
                SetupInfoTemp.AinPenCkBx54 = AinCkBx54.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Start of the 61 to 64 group, with the same caption and IsLoaded guards.
    ''' </summary>
    Private Sub AinCkBx61_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx61.CheckedChanged
        If IsLoaded Then
            If Not (Text = "Setup Graph") And Not (Text = "") Then
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If AinCkBx61.Checked Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 61", True)
                    AinCkBx61.Text = "On"
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 61", True)
                    ControlMain.ChartManager?.SetSeriesDisplayName("Analog 61", SetupInfoTemp.SlotTxBx61)
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 61", False)
                    AinCkBx61.Text = "Off"
                End If
                SetupInfoTemp.AinPenCkBx61 = AinCkBx61.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles "Analog 62".
    ''' </summary>
    Private Sub AinCkBx62_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx62.CheckedChanged
        If IsLoaded Then
            If Not (Text = "Setup Graph") And Not (Text = "") Then
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If AinCkBx62.Checked Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 62", True)
                    AinCkBx62.Text = "On"
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 62", True)
                    ControlMain.ChartManager?.SetSeriesDisplayName("Analog 62", SetupInfoTemp.SlotTxBx62)
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 62", False)
                    AinCkBx62.Text = "Off"
                End If
                SetupInfoTemp.AinPenCkBx62 = AinCkBx62.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles "Analog 63".
    ''' </summary>
    Private Sub AinCkBx63_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx63.CheckedChanged
        If IsLoaded Then
            If Not (Text = "Setup Graph") And Not (Text = "") Then
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If AinCkBx63.Checked Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 63", True)
                    AinCkBx63.Text = "On"
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 63", True)
                    ControlMain.ChartManager?.SetSeriesDisplayName("Analog 63", SetupInfoTemp.SlotTxBx63)
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 63", False)
                    AinCkBx63.Text = "Off"
                End If
                SetupInfoTemp.AinPenCkBx63 = AinCkBx63.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles "Analog 64", the last checkbox handled on this form.
    ''' </summary>
    Private Sub AinCkBx64_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx64.CheckedChanged
        If IsLoaded Then
            If Not (Text = "Setup Graph") And Not (Text = "") Then
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If AinCkBx64.Checked Then
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 64", True)
                    AinCkBx64.Text = "On"
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 64", True)
                    ControlMain.ChartManager?.SetSeriesDisplayName("Analog 64", SetupInfoTemp.SlotTxBx64)
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("Analog 64", False)
                    ' Unchecking leaves the series' legend visibility and display name as they
                    ' were; only SetSeriesEnabled(False) is sent.
                    AinCkBx64.Text = "Off"
                End If
                SetupInfoTemp.AinPenCkBx64 = AinCkBx64.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the operator choose the colour of the "Analog 11" pen. Unlike the checkbox handlers, it
    ''' checks neither IsLoaded nor the caption before calling SelectForm.Used.
    ''' </summary>
    Private Sub AInBtn11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AInBtn11.Click
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                            Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        ' Only an OK result applies the colour. On Cancel, the button, the chart, the labels and
        ' the settings keep their current colour.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            AInBtn11.BackColor = ColorDialog1.Color
            ' The chart manager takes the colour as an integer from ColorToChartDirectorInt, not
            ' as a System.Drawing.Color.
            ControlMain.ChartManager?.SetSeriesColor("Analog 11", ColorToChartDirectorInt(ColorDialog1.Color))
            ' The unit label and the value label for input 11 are recoloured to match the pen, so
            ' the readout matches the chart line.
            Analog.UnitLbl11.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl11.ForeColor = ColorDialog1.Color
            ' Stored in the settings object as a string produced by ColorToString.Convert, not as
            ' a Color.
            SetupInfoTemp.AInColor11 = ColorToString.Convert(ColorDialog1.Color)
            ' Redraws the chart so the new series colour appears. None of the checkbox handlers on
            ' this form call UpdateChart.
            ControlMain.ChartManager?.UpdateChart()
            ' The dialog is disposed on the OK path as well as the cancel path.
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub
End Class
