Imports ChartDirector
Imports System.Drawing


Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when the user commits a new unit choice, not when code sets the selection.
    ''' </summary>
    Private Sub UnitsCmboBx_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnitsCmboBx.SelectionChangeCommitted
        Try
            If IsLoaded Then
                ' Called with the form's title, every reference field and Me before any field is
                ' read, as at the start of the other setting handlers.
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                ' A rate is accepted in seconds only at 2.0 or more; minutes and hours accept any
                ' value. If the text is not numeric, Convert.ToDecimal throws, the outer Catch
                ' swallows the exception, and the second block below is skipped as well.
                If (Convert.ToDouble(Convert.ToDecimal(SamRateValue.Text)) >= 2.0 And (UnitsCmboBx.Text = "Sec")) Or (UnitsCmboBx.Text <> "Sec") Then

                    Dim RunSampleRateSeconds As Integer = 0
                    Dim Rate As Decimal = 0
                    Dim Time As TimeSpan
                    Rate = Decimal.Parse(SamRateValue.Text)

                    ' Index 0, 1 and 2 map to 1, 60 and 3600 seconds per unit. Any other index,
                    ' such as -1 with nothing selected, leaves the multiplier at 0, so the time
                    ' comes out as 0 seconds.
                    Select Case UnitsCmboBx.SelectedIndex
                        Case 0
                            RunSampleRateSeconds = 1
                        Case 1
                            RunSampleRateSeconds = 60
                        Case 2
                            RunSampleRateSeconds = 3600
                    End Select

                    ' Total span = MaxDataPoints × rate × seconds per unit. With MaxDataPoints at
                    ' 1000 and 2.0 Min, that is 1000 × 2 × 60 = 120000 s, shown as 1 Days 9 Hours
                    ' 20 Minutes 0 Seconds. CInt rounds to the nearest integer and throws on
                    ' values past Int32, about 68 years; the outer Catch swallows that.
                    Time = TimeSpan.FromSeconds(CInt(MainStartup.MaxDataPoints * Rate * RunSampleRateSeconds))
                    ' Exactly one of these four lines writes the label. Each one drops the leading
                    ' components that are zero, so 3661 s reads "1 Hours 1 Minutes 1 Seconds".
                    If Time.Days <> 0 Then CalcTimeLbl.Text = "Maximum Trend Time: " & Time.Days.ToString & " Days " & Time.Hours.ToString & " Hours " & Time.Minutes.ToString & " Minutes " & Time.Seconds & " Seconds"
                    If Time.Days = 0 And Time.Hours <> 0 Then CalcTimeLbl.Text = "Maximum Trend Time: " & Time.Hours.ToString & " Hours " & Time.Minutes.ToString & " Minutes " & Time.Seconds & " Seconds"
                    If Time.Days = 0 And Time.Hours = 0 And Time.Minutes <> 0 Then CalcTimeLbl.Text = "Maximum Trend Time: " & Time.Minutes.ToString & " Minutes " & Time.Seconds & " Seconds"
                    If Time.Days = 0 And Time.Hours = 0 And Time.Minutes = 0 Then CalcTimeLbl.Text = "Maximum Trend Time: " & Time.Seconds & " Seconds"

                    ' Stores the unit index (0, 1 or 2), not the numeric rate.
                    If Not SetupInfoTemp Is Nothing Then SetupInfoTemp.GraphSampleRate = CShort(UnitsCmboBx.SelectedIndex)
                    TimeChangeFlag = True
                Else
                    ' A seconds rate below 2.0 is rejected with a message and the text is forced
                    ' back to "2.0". The block below then recomputes the label from that value.
                    If UnitsCmboBx.SelectedIndex = 0 Then
                        MessageBox.Show("The minimum sample rate for the trend plot is 2.0 seconds!")
                        SamRateValue.Text = "2.0"
                        If Not SetupInfoTemp Is Nothing Then SetupInfoTemp.GraphSampleRate = CShort(UnitsCmboBx.SelectedIndex)
                        TimeChangeFlag = True
                    End If
                End If
            End If
            ' Runs whether or not IsLoaded is set, so the label is also filled in while the form
            ' is still loading. A parse failure here only skips the label update.
            Try
                Dim RunSampleRateSeconds As Integer = 0
                Dim Rate As Decimal = 0
                Dim Time As TimeSpan
                Rate = Decimal.Parse(SamRateValue.Text)

                Select Case UnitsCmboBx.SelectedIndex
                    Case 0
                        RunSampleRateSeconds = 1
                    Case 1
                        RunSampleRateSeconds = 60
                    Case 2
                        RunSampleRateSeconds = 3600
                End Select

                Time = TimeSpan.FromSeconds(CInt(MainStartup.MaxDataPoints * Rate * RunSampleRateSeconds))
                If Time.Days <> 0 Then CalcTimeLbl.Text = "Maximum Trend Time: " & Time.Days.ToString & " Days " & Time.Hours.ToString & " Hours " & Time.Minutes.ToString & " Minutes " & Time.Seconds & " Seconds"
                If Time.Days = 0 And Time.Hours <> 0 Then CalcTimeLbl.Text = "Maximum Trend Time: " & Time.Hours.ToString & " Hours " & Time.Minutes.ToString & " Minutes " & Time.Seconds & " Seconds"
                If Time.Days = 0 And Time.Hours = 0 And Time.Minutes <> 0 Then CalcTimeLbl.Text = "Maximum Trend Time: " & Time.Minutes.ToString & " Minutes " & Time.Seconds & " Seconds"
                ' When the time is under a minute, this branch writes only the seconds, with the
                ' "Maximum Trend Time:" prefix.
                If Time.Days = 0 And Time.Hours = 0 And Time.Minutes = 0 Then CalcTimeLbl.Text = "Maximum Trend Time: " & Time.Seconds & " Seconds"
            Catch
            End Try
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Fires when focus leaves the checkbox. It copies the run state into the settings; the chart
    ''' itself is driven by CheckedChanged.
    ''' </summary>
    Private Sub TrendRunCkBx_Validated(sender As Object, e As EventArgs) Handles TrendRunCkBx.Validated
        If IsLoaded Then
            ' Skips the update while the title is still "Setup Graph" or empty, so the flags are
            ' written only after the title has been changed from that default.
            If Me.Text <> "Setup Graph" And Me.Text <> "" Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                ' Checked means the trend is frozen, so both run flags are the inverse of the
                ' checkbox.
                If (TrendRunCkBx.Checked) Then
                    ControlMain.EOPTrendRunFlag = False
                    SetupInfoTemp.TrendRunFlag = False
                Else
                    ControlMain.EOPTrendRunFlag = True
                    SetupInfoTemp.TrendRunFlag = True
                End If
            End If
        End If
    End Sub

    ' ============================================================================
    ' MODE SWITCHING
    ' ============================================================================

    Private Sub TrendModeBtn_Click(sender As Object, e As EventArgs) Handles TrendModeBtn.Click


        ' Does nothing until the main form reports that it has loaded. Each click flips GraphMode
        ' between 0 (continuous) and 1 (batch) and relabels both forms to match.
        If ControlMain.Isloaded = True Then
            If ControlMain.GraphMode = 0 Then

                ControlMain.TrendModeLbl.Text = "Mode: Batch"
                ' Batch mode starts idle on a white status label; continuous mode below shows
                ' "Trending" on lime green.
                ControlMain.GraphStatLbl.Text = "IDLE: Waiting for Start"
                ControlMain.GraphStatLbl.BackColor = Color.White

                TrendModeBtn.Text = "Batch Mode"
                ' BatchRunFlag mirrors the mode in the settings object: True for batch, False for
                ' continuous.
                SetupInfoTemp.BatchRunFlag = True
                SwitchGraphMode(1)
            Else

                TrendModeBtn.Text = "Continuous Mode"
                ControlMain.TrendModeLbl.Text = "Mode: Continuous"
                ControlMain.GraphStatLbl.Text = "Trending"
                ControlMain.GraphStatLbl.BackColor = Color.LimeGreen

                SetupInfoTemp.BatchRunFlag = False
                SwitchGraphMode(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches graph display mode between continuous (0) and batch (1).
    ''' </summary>
    Private Sub SwitchGraphMode(ByVal newMode As Integer)
        Try
            ' Returns early when GraphMode already equals newMode, so a repeated call with the
            ' same mode does nothing.
            If ControlMain.GraphMode = newMode Then Return

            Dim oldMode As Integer = ControlMain.GraphMode
            ' The mode is stored before rescaling. If SetupAxisScaling or UpdateChart throws, the
            ' empty Catch swallows it and GraphMode keeps the new value.
            ControlMain.GraphMode = newMode

            ' Both modes rescale the axes through SetupAxisScaling and redraw only when a
            ' ChartManager exists.
            If newMode = 0 Then
                ControlMain.SetupAxisScaling()
                If Not ControlMain.ChartManager Is Nothing Then
                    ControlMain.ChartManager.UpdateChart()
                End If
            Else
                ControlMain.SetupAxisScaling()
                If Not ControlMain.ChartManager Is Nothing Then
                    ControlMain.ChartManager.UpdateChart()
                End If
            End If

            If Not ControlMain.ChartManager Is Nothing Then
                ControlMain.ChartManager.UpdateChart()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Graph timer start-stop checkbox.
    ''' </summary>
    Private Sub TrendRunCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles TrendRunCkBx.CheckedChanged
        ' Unlike the other handlers, this one guards against ControlMain being Nothing, and it
        ' ignores changes until the main form has loaded.
        If Not ControlMain Is Nothing AndAlso ControlMain.Isloaded = True Then
            ' Unchecked resumes trending. The chart is started and its Y-axis format set before
            ' the timer is re-enabled, so the first timer tick draws on a configured chart.
            If Not TrendRunCkBx.Checked Then
                ControlMain.StartChart()
                ControlMain.ConfigureChartYAxisFormat()
                ControlMain.GraphStopFlag = True

                ' Re-enable chart timer
                ControlMain.ChartTimer.Enabled = True
            Else
                ' Checked freezes the trend. The frozen layout is applied and drawn first; only
                ' then are the point index, the timestamps and the series data reset, so the next
                ' run starts from point 0 with an empty chart.
                ControlMain.ConfigureFrozenTrend()

                If Not ControlMain.ChartManager Is Nothing Then
                    ControlMain.ChartManager.UpdateChart()
                End If

                ControlMain.DataPointIndex = 0
                ControlMain.DataPointTimes.Clear()

                If Not ControlMain.ChartManager Is Nothing Then
                    ControlMain.ChartManager.ClearAllData()
                End If
            End If
        End If
    End Sub


    'Change Variable Colors
    Private Sub VarBtn1_Click(sender As Object, e As EventArgs) Handles VarBtn1.Click
        ' Each colour button runs the same sequence: call SelectForm.Used, show the dialog, and on
        ' OK update the button, the chart series, the stored colour string and the chart. Cancel
        ' leaves all of them unchanged.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            VarBtn1.BackColor = ColorDialog1.Color
            ' The series name must match the name the ChartManager uses for this variable, or the
            ' colour is not applied to any plotted line. The ?. skips both chart calls when no
            ' ChartManager exists.
            ControlMain.ChartManager?.SetSeriesColor("Variable 1", ColorToChartDirectorInt(ColorDialog1.Color))
            ' Stores a string form of the colour in the settings, while the chart receives the
            ' ChartDirector integer form.
            SetupInfoTemp.VarBtn1 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub VarBtn2_Click(sender As Object, e As EventArgs) Handles VarBtn2.Click
        ' Same sequence as VarBtn1, for series "Variable 2" and setting VarBtn2.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            VarBtn2.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Variable 2", ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.VarBtn2 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub VarBtn3_Click(sender As Object, e As EventArgs) Handles VarBtn3.Click
        ' Same sequence as VarBtn1, for series "Variable 3" and setting VarBtn3.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            VarBtn3.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Variable 3", ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.VarBtn3 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub VarBtn4_Click(sender As Object, e As EventArgs) Handles VarBtn4.Click
        ' Same sequence as VarBtn1, for series "Variable 4" and setting VarBtn4.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            VarBtn4.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Variable 4", ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.VarBtn4 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub VarBtn5_Click(sender As Object, e As EventArgs) Handles VarBtn5.Click
        ' Same sequence as VarBtn1, for series "Variable 5" and setting VarBtn5.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            VarBtn5.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Variable 5", ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.VarBtn5 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub VarBtn6_Click(sender As Object, e As EventArgs) Handles VarBtn6.Click
        ' Same sequence as VarBtn1, for series "Variable 6" and setting VarBtn6.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            VarBtn6.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Variable 6", ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.VarBtn6 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub VarBtn7_Click(sender As Object, e As EventArgs) Handles VarBtn7.Click
        ' Same sequence as VarBtn1, for series "Variable 7" and setting VarBtn7.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            VarBtn7.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Variable 7", ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.VarBtn7 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub VarBtn8_Click(sender As Object, e As EventArgs) Handles VarBtn8.Click
        ' Same sequence as VarBtn1, for series "Variable 8" and setting VarBtn8.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            VarBtn8.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Variable 8", ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.VarBtn8 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub VarBtn9_Click(sender As Object, e As EventArgs) Handles VarBtn9.Click
        ' Same sequence as VarBtn1, for series "Variable 9" and setting VarBtn9.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)


        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            VarBtn9.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Variable 9", ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.VarBtn9 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ' The dialog is disposed after both OK and Cancel, as in the other colour handlers.
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub
End Class
