Imports System.Drawing.Text
Imports System.IO

Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared, so one flag covers every instance of this window. Load clears it at its start and
    ''' sets it at its end, and the Return button does nothing while it is False.
    ''' </summary>
    Public Shared IsLoaded As Boolean

    ''' <summary>
    ''' Reapplies the theme and scaling, loads the saved chart options into the controls, works out
    ''' the longest trend time for the current rate and points, and resets the chart timer, then
    ''' redraws the chart and marks the window as loaded.
    ''' </summary>
    Private Sub SetupGraph_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        IsLoaded = False
        Try

            ThemeManager.ApplyTheme(Me)

            Dim OSVersion As Version = Environment.OSVersion.Version

            ' Check for Windows 7 (Version 6.1)
            If (OSVersion.Major = 6 And OSVersion.Minor = 1) Or MainStartup.Menus.DisplayScale = True Then
                FormScaler.ScaleForm(Me) ' Scale for Windows 7
            End If
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Dim TempChartManager = ControlMain.ChartManager


            ' Exit Try leaves the outer Try, so with no chart manager the option loading, the
            ' trend-time label and the timer reset are all skipped.
            If TempChartManager Is Nothing Then
                Exit Try
            End If

            Dim alarmSettings = TempChartManager

            If SetupInfoTemp Is Nothing = False Then

                ' The check boxes mirror the saved flags, but the chart manager's auto-scale is
                ' only ever switched on here, never off.
                If SetupInfoTemp.LAutoScale = True Then
                    LeftScaleCkBx.Checked = True
                    ControlMain.ChartManager.AutoScaleLeft = True
                Else
                    LeftScaleCkBx.Checked = False
                End If
                If SetupInfoTemp.RAutoScale = True Then
                    RightScaleCkBx.Checked = True
                    ControlMain.ChartManager.AutoScaleRight = True
                Else
                    RightScaleCkBx.Checked = False
                End If

                ' Read before BatchRunFlag is set to True a few lines down, so the button shows
                ' the mode as it was saved.
                If SetupInfoTemp.BatchRunFlag = True Then
                    TrendModeBtn.Text = "Batch Mode"
                Else
                    TrendModeBtn.Text = "Continuous Mode"
                End If


                If SetupInfoTemp.YAxisFont Is Nothing = False Then
                    Dim FontConverter As New FontConverter
                End If

                ' Both batch flags are set to True on every load that has setup info.
                ControlMain.BatchTrendFlag = True

                SetupInfoTemp.BatchRunFlag = True

                If SetupInfoTemp.XAxisFont Is Nothing = False Then
                    Dim FontConverter As New FontConverter
                End If

                ' SelectedIndex throws ArgumentOutOfRangeException for a stored value outside -1
                ' to Count-1. The outer Catch then shows the error box, and the remaining loading
                ' steps and the timer reset do not run.
                AxisComboBox1.SelectedIndex = SetupInfoTemp.AxisSelect1
                AxisComboBox2.SelectedIndex = SetupInfoTemp.AxisSelect2
                AxisComboBox3.SelectedIndex = SetupInfoTemp.AxisSelect3
                AxisComboBox4.SelectedIndex = SetupInfoTemp.AxisSelect4
                AxisComboBox5.SelectedIndex = SetupInfoTemp.AxisSelect5
                AxisComboBox6.SelectedIndex = SetupInfoTemp.AxisSelect6

                If SetupInfoTemp.LAutoScale = True Then
                    LeftScaleCkBx.Checked = True
                    ControlMain.ChartManager.AutoScaleLeft = True
                End If


                ' The pen values, the control set-up and the right-axis check run in this order
                ' after the axis selections are in place.
                SetPen.Values(SetupInfoTemp, ControlMain, Me)

                InitializeControls.Setit(ControlMain, Me, SetupInfoTemp, MainStartup.Menus)

                Check.RightAxis(SetupInfoTemp, ControlMain)

                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    SetExit.SaveValues(SetupInfoTemp, ControlMain, Control1, Alarm1, Alarm2, Me, Tune, DataLogSetup, SoftAlarms, ComPort, ProfileEditor, Variables)
                End If
            End If

            ' Any parse or conversion failure in this block, such as empty or non-numeric rate
            ' text, is caught and ignored. The trend-time label and the timer are then left as
            ' they were.
            Try
                Dim secondsPerUnit As Integer = 0
                Dim sampleRate As Decimal = 0
                ' Normalises the rate text to one decimal place, so "2" becomes "2.0".
                SamRateValue.Text = Decimal.Parse(SamRateValue.Text).ToString("0.0")
                sampleRate = Decimal.Parse(SamRateValue.Text)
                ' An index other than 0, 1 or 2 leaves the multiplier at 0, which gives a zero
                ' span.
                Select Case UnitsCmboBx.SelectedIndex
                    Case 0
                        secondsPerUnit = 1
                    Case 1
                        secondsPerUnit = 60
                    Case 2
                        secondsPerUnit = 3600
                End Select
                ' The longest span in seconds is points × rate × unit multiplier. For example,
                ' 10000 points at 2.5 minutes gives 10000 × 2.5 × 60 = 1,500,000 s, shown as 17
                ' Days 8 Hours 40 Minutes 0 Seconds. Convert.ToInt32 rounds to the nearest whole
                ' second and throws OverflowException above Int32.MaxValue, which the inner Catch
                ' absorbs.
                Dim TimeSpan1 As TimeSpan = TimeSpan.FromSeconds((Convert.ToInt32((MainStartup.MaxDataPoints * sampleRate) * secondsPerUnit)))
                ' The four tests cannot overlap, so exactly one text is written, starting from the
                ' largest non-zero unit.
                If TimeSpan1.Days <> 0 Then
                    CalcTimeLbl.Text = "Maximum Trend Time: " & TimeSpan1.Days.ToString & " Days " & TimeSpan1.Hours.ToString & " Hours " & TimeSpan1.Minutes.ToString & " Minutes " & TimeSpan1.Seconds & " Seconds"
                End If
                If TimeSpan1.Days = 0 And TimeSpan1.Hours <> 0 Then
                    CalcTimeLbl.Text = "Maximum Trend Time: " & TimeSpan1.Hours.ToString & " Hours " & TimeSpan1.Minutes.ToString & " Minutes " & TimeSpan1.Seconds & " Seconds"
                End If
                If TimeSpan1.Days = 0 And TimeSpan1.Hours = 0 And
                        TimeSpan1.Minutes <> 0 Then
                    CalcTimeLbl.Text = "Maximum Trend Time: " & TimeSpan1.Minutes.ToString & " Minutes " & TimeSpan1.Seconds & " Seconds"
                End If
                If TimeSpan1.Days = 0 And TimeSpan1.Hours = 0 And
                        TimeSpan1.Minutes = 0 Then
                    CalcTimeLbl.Text = "Maximum Trend Time: " & TimeSpan1.Seconds & " Seconds"
                End If
                sampleRate = Convert.ToDouble(SetupInfoTemp.SampleRateValue)
                ' The interval is the rate times the milliseconds per unit: 0.5 seconds gives 500
                ' ms and 2 minutes gives 120000 ms. A GraphSampleRate other than 0, 1 or 2 leaves
                ' the interval unchanged.
                If ControlMain.Isloaded Then
                    Select Case SetupInfoTemp.GraphSampleRate
                        Case 0 'Seconds
                            ControlMain.ChartTimer.Interval = Convert.ToInt64(Decimal.Parse(SetupInfoTemp.SampleRateValue) * 1000)
                        Case 1 'Minutes
                            ControlMain.ChartTimer.Interval = Convert.ToInt64(Decimal.Parse(SetupInfoTemp.SampleRateValue) * 1000 * 60)
                        Case 2
                            ControlMain.ChartTimer.Interval = Convert.ToInt64(Decimal.Parse(SetupInfoTemp.SampleRateValue) * 1000 * 60 * 60)
                    End Select

                End If
            Catch
            End Try
        Catch ex As Exception
            MessageBox.Show("Error Loading Graph Setup Window: " & vbCrLf & ex.Message)

        End Try

        ' Outside the Try, so this runs after both the Exit Try path and the error path. The chart
        ' is redrawn whenever a chart manager exists.
        If ControlMain.ChartManager IsNot Nothing Then
            ControlMain.ChartManager.UpdateChart()
        End If

        ' Set even when loading failed, so the Return button always works once Load has finished.
        IsLoaded = True

    End Sub

    ''' <summary>
    ''' Copies the zone names, the limit name and both axis titles from the setup info into the
    ''' labels and text boxes.
    ''' </summary>
    Private Sub SetNames(SetupInfoTemp As SetupInfo)

        InputLbl1.Text = SetupInfoTemp.ZoneName1
        InputLbl2.Text = SetupInfoTemp.ZoneName2
        InputLbl3.Text = SetupInfoTemp.ZoneName3
        InputLbl4.Text = SetupInfoTemp.ZoneName4
        InputLbl5.Text = SetupInfoTemp.ZoneName5
        InputLbl6.Text = SetupInfoTemp.ZoneName6
        Limit1Lbl.Text = SetupInfoTemp.LimitName1
        Limit1Lbl.Text = SetupInfoTemp.LimitName1
        LeftAxisNameTxBx.Text = SetupInfoTemp.AxisTitleL
        RightAxisNameTxBx.Text = SetupInfoTemp.AxisTitleR

    End Sub

    ''' <summary>
    ''' Does nothing until Load has finished. If CheckGraph.Enabled is True, it enables the viewer,
    ''' applies and saves the settings and writes an audit entry. Otherwise it applies the settings
    ''' and disables the viewer without saving. Both paths then reset the chart timer and close the
    ''' window.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Try
            If IsLoaded = True Then


                Dim SampleRate As Decimal


                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If CheckGraph.Enabled(Me) = True Then

                    If ControlMain.ChartManager IsNot Nothing Then
                        ControlMain.ChartManager.ChartViewer.Enabled = True
                    End If


                    UpdateGraph.Settings(SetupInfoTemp, Me, ControlMain)
                    Check.RightAxis(SetupInfoTemp, ControlMain)

                    ' The settings file lives in a Settings subfolder under the common application
                    ' data folder, named by the FileName field. The folder is created first
                    ' because writing into a missing directory would fail.
                    Dim folderPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
                    Dim filePath As String = IO.Path.Combine(folderPath, FileName)

                    If Not Directory.Exists(folderPath) Then
                        Directory.CreateDirectory(folderPath)
                    End If

                    ' The axis-recalculation flag is True only when neither the left nor the right
                    ' axis auto-scales.
                    If LeftScaleCkBx.Checked = False And RightScaleCkBx.Checked = False Then
                        ControlMain.AxisRecalcFlag = True
                    Else
                        ControlMain.AxisRecalcFlag = False
                    End If


                    'Save changes to Startup file
                    Try
                        ' A failed save (SaveXML returns False) is passed to the outer handler,
                        ' which reports it, and the window stays open.
                        If (File1.SaveXML(filePath, SetupInfoTemp, GetType(SetupInfo))) Then
                            If ControlMain.ShowGraphPopupFlag = False Then
                            End If
                        Else
                            Throw New IOException("The settings could not be written to " & filePath)
                        End If
                    Catch ex As Exception
                        Throw
                    End Try
                    ' An audit entry is written only when the main window has finished loading.
                    If ControlMain.Isloaded Then AddAudit.Controller(ControlMain, " ", " ", "Exit Graph Setup Window", SetupInfoTemp, DataLogSettingsTemp)

                    If TimeChangeFlag = True Then

                        TimeChangeFlag = False
                        Dim Value = Convert.ToDouble(SamRateValue.Text)
                        Select Case UnitsCmboBx.SelectedIndex
                            Case 0
                            Case 1
                            Case 2
                        End Select
                    End If

                Else
                    UpdateGraph.Settings(SetupInfoTemp, Me, ControlMain)
                    If ControlMain.ChartManager IsNot Nothing Then
                        ControlMain.ChartManager.ChartViewer.Enabled = False
                    End If
                End If
                ' A non-numeric rate throws here, so the timer is not reset and the window does
                ' not close.
                SampleRate = Convert.ToDecimal(SamRateValue.Text)
                SamRateValue.Text = String.Format("{0:0.0}", SampleRate)
                If ControlMain.Isloaded Then
                    ' Unlike Load, any GraphSampleRate other than 0 or 1 is treated as hours. For
                    ' example, 1.5 minutes gives 1.5 × 1000 × 60 = 90000 ms. Convert.ToInt32
                    ' overflows above about 596 hours (2,147,483,647 ms ÷ 3,600,000), which lands
                    ' in the Catch.
                    If SetupInfoTemp.GraphSampleRate = 0 Then   'Seconds
                        ControlMain.ChartTimer.Interval = Convert.ToInt32(SampleRate * 1000)
                    Else
                        If SetupInfoTemp.GraphSampleRate = 1 Then        'Minute
                            ControlMain.ChartTimer.Interval = Convert.ToInt32(SampleRate * 1000 * 60)
                        Else       'Hours
                            ControlMain.ChartTimer.Interval = Convert.ToInt32(SampleRate * 1000 * 60 * 60)

                        End If
                    End If
                End If
                ' The dialogs are disposed after the form is closed.
                Close()
                FontDialog1.Dispose()
                FontDialog2.Dispose()
                ColorDialog1.Dispose()
            End If

        Catch ex As Exception

            MessageBox.Show("Error Saving Graph Settings: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A result of 1 is DialogResult.OK. The chosen colour goes to the button, the "Zone 1" series,
    ''' the main window's zone label and the saved Color1 string, which Return writes to the
    ''' settings file.
    ''' </summary>
    Private Sub PenColorBtn1_Click(sender As Object, e As EventArgs) Handles PenColorBtn1.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = 1 Then
            PenColorBtn1.BackColor = ColorDialog1.Color
            ' The null-conditional calls skip the chart when there is no chart manager, but
            ' ZoneValue1 is accessed directly.
            ControlMain.ChartManager?.SetSeriesColor("Zone 1", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.ZoneValue1.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color1 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()

            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Where the second colour goes depends on F4ChannelNumber. If it is non-zero, Cascade1Used
    ''' picks the cascade inner label or ZoneValue2. If it is zero, the WELVIMEXConfig code picks the
    ''' label.
    ''' </summary>
    Private Sub PenColorBtn2_Click(sender As Object, e As EventArgs) Handles PenColorBtn2.Click
        'Customize Pen Colors and Font colors for Inputs and Other Display  
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = 1 Then
            PenColorBtn2.BackColor = ColorDialog1.Color
            ' In this branch the "Zone 2" series is recoloured whichever label was chosen.
            If SetupInfoTemp.F4ChannelNumber <> 0 Then  'F4 CBR or PCBR
                If ControlMain.Cascade1Used Then
                    ControlMain.CascadeInnerValueLbl1.ForeColor = ColorDialog1.Color
                Else
                    ControlMain.ZoneValue2.ForeColor = ColorDialog1.Color
                End If
                ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(ColorDialog1.Color))
            End If
            ' Color2 is stored whichever branch runs, so the file keeps the colour even when no
            ' label changes.
            SetupInfoTemp.Color2 = ColorToString.Convert(ColorDialog1.Color)
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ' Codes "2", "3" and "4" recolour ZoneValue2, and codes "7" to "9" and "A" to "C"
                ' recolour the cascade inner label. Any other code changes neither a label nor the
                ' series, only the button and Color2.
                Select Case SetupInfoTemp.WELVIMEXConfig
                    Case "2"
                        ControlMain.ZoneValue2.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "3"
                        ControlMain.ZoneValue2.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "4"
                        ControlMain.ZoneValue2.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "7"
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "8"
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "9"
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "A"
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "B"
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(ColorDialog1.Color))
                    Case "C"
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ColorDialog1.Color
                        ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(ColorDialog1.Color))
                End Select
            End If
            ' One redraw after the series colour has been set.
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

End Class
