Imports System.Drawing.Font
Imports System.Drawing.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox

Imports ChartDirector
Imports Profile.Utility.Utility

Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form

    Private Sub YRHmaxBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YRHmaxBtn.Click
        ' Set the y high span value for the graph
        Try
            Dim YAxisMaxR As Double
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,Tolerance,PidSets)
            ' The display is cleared before the modal keyboard opens, so an empty display after it
            ' closes means nothing was entered and the handler does nothing more.
            My.Forms.Keyboard1.Display1.Text = ""
            My.Forms.Keyboard1.ShowDialog()
            ' The value compared against the entry is the chart's current right-axis minimum, not
            ' its maximum. A new maximum must lie above the present minimum.
            YAxisMaxR = 0.0
            If (My.Forms.Keyboard1.Display1.Text <> "") Then
                ' Get the current Min value for the right axis of the chart
                Try
                    ' If ChartManager is Nothing, the ?. call yields Nothing, which becomes 0.0 in
                    ' a Double. A thrown exception also leaves 0.0, so the entry then only has to
                    ' be positive.
                    YAxisMaxR = ControlMain.ChartManager?.GetRightAxisMin
                Catch
                    YAxisMaxR = 0.0
                End Try

                ' A NaN minimum makes the > test false, so the IsNaN term lets any entry through
                ' in that case. VB's Or is not short-circuit, so both sides are always evaluated.
                ' Example: with a minimum of 20, entering 150 passes and entering 10 falls to the
                ' message below.
                If ((Convert.ToDouble(My.Forms.Keyboard1.Display1.Text) > YAxisMaxR) Or (Double.IsNaN(YAxisMaxR))) Then
                    ControlMain.ChartManager?.SetRightAxisMax(Convert.ToDouble(My.Forms.Keyboard1.Display1.Text))
                    SetupInfoTemp.YaxisMaxR = My.Forms.Keyboard1.Display1.Text
                    ControlMain.RAutoScaleLbl.ForeColor = Color.Black
                    ' The file is written beside the executable: the directory of command-line
                    ' argument 0 combined with FileName. SaveXML reports success as a Boolean.
                    If File1.SaveXML(IO.Path.Combine(IO.Path.GetDirectoryName(Environment.GetCommandLineArgs(0)), FileName), SetupInfoTemp, GetType(SetupInfo)) Then
                        MessageBox.Show("Right Y-Axis Max saved")
                        ' Unchecking the right autoscale box raises RightScaleCkBx_CheckedChanged
                        ' if it was checked. With a right-axis pen enabled, that handler reapplies
                        ' YaxisMaxR and YaxisMinR, so the maximum just stored becomes the fixed
                        ' scale.
                        Me.RightScaleCkBx.Checked = False
                    Else
                        MessageBox.Show("Save Error")
                    End If
                Else
                    MessageBox.Show(" Enter a value above the minimum axis value on the chart")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub SampleBtn_Click(sender As Object, e As EventArgs)
        Dim SampleTime As Double

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,Tolerance,PidSets)
        My.Forms.Keyboard1.Display1.Text = ""
        My.Forms.Keyboard1.ShowDialog()

        If My.Forms.Keyboard1.Display1.Text <> "" Then
            SampleTime = Convert.ToDouble(My.Forms.Keyboard1.Display1.Text)

            Select Case UnitsCmboBx.SelectedIndex
                Case 0 'Seconds

                Case 1 'Minutes

                Case 2 'Hours
            End Select

            Dim SampleRate As Single
            SampleRate = Convert.ToSingle(Convert.ToDecimal(SamRateValue.Text))
            SamRateValue.Text = String.Format("{0:0.0}", SampleRate)
            SetupInfoTemp.GraphSampleRate = UnitsCmboBx.SelectedIndex
            SetupInfoTemp.VarText9 = SamRateValue.Text
        End If

    End Sub

    ''' <summary>
    ''' Moves the first setpoint line and its high and low band lines together. Index 0 puts them on
    ''' the left axis (0), and any other index puts them on the right axis (1). Nothing happens
    ''' until IsLoaded is set and the form has a title other than "Setup Graph" or empty.
    ''' </summary>
    Private Sub AxisCmboBx9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxisCmboBx9.SelectedIndexChanged
        ' select the Y-axis for seTPOINT 1
        If IsLoaded Then
            If Me.Text <> "Setup Graph" And Me.Text <> "" Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,Tolerance,PidSets)

                ' The series are addressed by these exact names, so they must match the names the
                ' chart series were created with.
                If AxisCmboBx9.SelectedIndex = 0 Then
                    ControlMain.ChartManager?.SetSeriesYAxis("Current Setpoint", 0)
                    ControlMain.ChartManager?.SetSeriesYAxis("High Band", 0)
                    ControlMain.ChartManager?.SetSeriesYAxis("Low Band", 0)
                Else
                    ControlMain.ChartManager?.SetSeriesYAxis("Current Setpoint", 1)
                    ControlMain.ChartManager?.SetSeriesYAxis("High Band", 1)
                    ControlMain.ChartManager?.SetSeriesYAxis("Low Band", 1)
                End If

                ' Only SetupInfoTemp is updated here; the choice is not written to the settings
                ' file by this handler.
                SetupInfoTemp.AxisSelect9 = Me.AxisCmboBx9.SelectedIndex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the first setpoint handler, but for the second setpoint and band series, whose names
    ''' end in " 2". The selected index is stored in AxisSelect10.
    ''' </summary>
    Private Sub AxisCmboBx10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxisCmboBx10.SelectedIndexChanged
        ' select the Y-axis for seTPOINT 2
        If IsLoaded Then
            If Me.Text <> "Setup Graph" And Me.Text <> "" Then
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,Tolerance,PidSets)

                If AxisCmboBx10.SelectedIndex = 0 Then
                    ControlMain.ChartManager?.SetSeriesYAxis("Current Setpoint 2", 0)
                    ControlMain.ChartManager?.SetSeriesYAxis("High Band 2", 0)
                    ControlMain.ChartManager?.SetSeriesYAxis("Low Band 2", 0)
                Else
                    ControlMain.ChartManager?.SetSeriesYAxis("Current Setpoint 2", 1)
                    ControlMain.ChartManager?.SetSeriesYAxis("High Band 2", 1)
                    ControlMain.ChartManager?.SetSeriesYAxis("Low Band 2", 1)
                End If

                SetupInfoTemp.AxisSelect10 = Me.AxisCmboBx10.SelectedIndex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches left-axis autoscaling on or off. This is allowed only while at least one of the six
    ''' pens is enabled with its axis combo at index 0 (left). Otherwise the box is forced back
    ''' unchecked and the user is told.
    ''' </summary>
    Private Sub LeftScaleCkBx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeftScaleCkBx.CheckedChanged
        ' enables autoscaling for the left y-axis
        Try
            If IsLoaded Then
                If Me.Text <> "Setup Graph" And Me.Text <> "" Then

                    ' Each group is true when that pen is checked and assigned to the left axis.
                    ' The six groups are ORed, so one qualifying pen is enough.
                    If (((AxisComboBox1.SelectedIndex = 0) And PenChkBx1.Checked) =
                    True Or
                    ((AxisComboBox2.SelectedIndex = 0) And PenChkBx2.Checked) =
                    True Or
                    ((AxisComboBox3.SelectedIndex = 0) And PenChkBx3.Checked) =
                    True Or
                    ((AxisComboBox4.SelectedIndex = 0) And PenChkBx4.Checked) =
                    True Or
                    ((AxisComboBox5.SelectedIndex = 0) And PenChkBx5.Checked) =
                    True Or
                    ((AxisComboBox6.SelectedIndex = 0) And PenChkBx6.Checked) =
                    True) Then

                        If LeftScaleCkBx.Checked Then
                            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,Tolerance,PidSets)

                            Try
                                ' ChartManager is used here without ?., so a Nothing reference
                                ' throws. The empty inner Catch swallows it, and the setting,
                                ' label and zoom reset below still run.
                                ControlMain.ChartManager.AutoScaleLeft = True
                                ControlMain.ConfigureChartYAxisFormat()
                                ' AxisRecalcFlag is False while autoscaling and True for fixed
                                ' limits (see the unchecked branch).
                                ControlMain.AxisRecalcFlag = False
                            Catch ex As Exception
                            End Try
                            SetupInfoTemp.LAutoScale = True
                            ControlMain.ChartManager?.ResetZoom()
                            ' Both stored Y extremes are cleared to 0.0 when autoscaling starts.
                            ControlMain.MaxYAxisValue = 0.0
                            ControlMain.MinYAxisValue = 0.0
                            ControlMain.LAutoScaleLbl.Text = "Left Auto Scale On"
                            ControlMain.LAutoScaleLbl.ForeColor = Color.Green
                        Else
                            SetupInfoTemp.LAutoScale = False
                            ControlMain.LAutoScaleLbl.Text = "Left Auto Scale Off"
                            ControlMain.LAutoScaleLbl.ForeColor = Color.Black
                            Try
                                ' The saved manual limits are pushed to the chart first, then read
                                ' back. SetupInfoTemp ends up holding the limits the chart
                                ' actually reports.
                                ControlMain.ChartManager?.SetLeftAxisMax(SetupInfoTemp.YaxisMaxL)
                                ControlMain.ChartManager?.SetLeftAxisMin(SetupInfoTemp.YaxisMinL)
                                SetupInfoTemp.YaxisMaxL = ControlMain.ChartManager?.GetLeftAxisMax
                                SetupInfoTemp.YaxisMinL = ControlMain.ChartManager?.GetLeftAxisMin
                                ControlMain.AxisRecalcFlag = True
                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        LeftScaleCkBx.Checked = False
                        MessageBox.Show("There needs to be a pen enabled and left Y-axis scale selected first!")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the left-axis handler for the right axis. A qualifying pen must be enabled with
    ''' its axis combo at index 1. Switching off restores the stored right-axis limits and sets
    ''' AxisRecalcFlag.
    ''' </summary>
    Private Sub RightScaleCkBx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RightScaleCkBx.CheckedChanged
        ' enables autoscaling for the right y-axis
        Try
            If IsLoaded Then
                If Me.Text <> "Setup Graph" And Me.Text <> "" Then
                    If (((AxisComboBox1.SelectedIndex = 1) And PenChkBx1.Checked) =
                    True Or
                    ((AxisComboBox2.SelectedIndex = 1) And PenChkBx2.Checked) =
                    True Or
                    ((AxisComboBox3.SelectedIndex = 1) And PenChkBx3.Checked) =
                    True Or
                    ((AxisComboBox4.SelectedIndex = 1) And PenChkBx4.Checked) =
                    True Or
                    ((AxisComboBox5.SelectedIndex = 1) And PenChkBx5.Checked) =
                    True Or
                    ((AxisComboBox6.SelectedIndex = 1) And PenChkBx6.Checked) =
                    True) Then
                        If RightScaleCkBx.Checked Then
                            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,Tolerance,PidSets)
                            Try
                                ControlMain.ChartManager.AutoScaleRight = True
                                ControlMain.ConfigureChartYAxisFormat()
                                ControlMain.AxisRecalcFlag = False
                            Catch ex As Exception
                            End Try
                            SetupInfoTemp.RAutoScale = True
                            ControlMain.RAutoScaleLbl.Text = "Right Auto Scale On"
                            ControlMain.RAutoScaleLbl.ForeColor = Color.Green
                        Else
                            Try
                                SetupInfoTemp.RAutoScale = False
                                ControlMain.RAutoScaleLbl.Text = "Right Auto Scale Off"
                                ControlMain.RAutoScaleLbl.ForeColor = Color.Black
                                ' These are the values the YRHmaxBtn handler stores. Reading them
                                ' back keeps SetupInfoTemp in line with what the chart reports.
                                ControlMain.ChartManager?.SetRightAxisMax(SetupInfoTemp.YaxisMaxR)
                                ControlMain.ChartManager?.SetRightAxisMin(SetupInfoTemp.YaxisMinR)
                                SetupInfoTemp.YaxisMaxR = ControlMain.ChartManager?.GetRightAxisMax
                                SetupInfoTemp.YaxisMinR = ControlMain.ChartManager?.GetRightAxisMin
                                ControlMain.AxisRecalcFlag = True
                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        Me.RightScaleCkBx.Checked = False
                        MessageBox.Show("There needs to be a pen enabled and right Y-axis scale selected first!")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub SamRateValue_TextChanged(sender As Object, e As EventArgs) Handles SamRateValue.TextChanged

    End Sub

    ''' <summary>
    ''' Sets the trend sample rate and shows the resulting maximum trend time. The minimum rate and
    ''' the ten MainStartup update rates are set, and polling restarted, before the entry is
    ''' examined, so this happens even when the keyboard is closed with no entry. The trend-time
    ''' block sits outside the IsLoaded test and runs on every click.
    ''' </summary>
    Private Sub SampleBtn_Click_1(sender As Object, e As EventArgs) Handles SampleBtn.Click

        Try
            If (IsLoaded) Then
                Dim SampleTime As Decimal

                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,Tolerance,PidSets)
                My.Forms.Keyboard1.Display1.Text = ""
                My.Forms.Keyboard1.ShowDialog()
                ' Nine tabs select the 0.5 minimum and the first rate set. Otherwise
                ' F4ChannelNumber picks a minimum of 4 with every rate at 4000 (channel 0) or a
                ' minimum of 5 with every rate at 4500.
                If (My.Forms.MainStartup.MainTab.TabCount = 9) Then
                    SampleTime = 0.5D
                    My.Forms.MainStartup.UpdateRate1 = 350
                    My.Forms.MainStartup.UpdateRate2 = 355
                    My.Forms.MainStartup.UpdateRate3 = 360
                    My.Forms.MainStartup.UpdateRate4 = 621
                    My.Forms.MainStartup.UpdateRate5 = 362
                    My.Forms.MainStartup.UpdateRate6 = 367
                    My.Forms.MainStartup.UpdateRate7 = 368
                    My.Forms.MainStartup.UpdateRate8 = 369
                    My.Forms.MainStartup.UpdateRate9 = 313
                    My.Forms.MainStartup.UpdateRate10 = 314
                    ' All ten rates are assigned before StartPolling is called.
                    ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, ControlMain)
                Else
                    If (SetupInfoTemp.F4ChannelNumber = 0) Then
                        SampleTime = 4
                        My.Forms.MainStartup.UpdateRate1 = 4000
                        My.Forms.MainStartup.UpdateRate2 = 4000
                        My.Forms.MainStartup.UpdateRate3 = 4000
                        My.Forms.MainStartup.UpdateRate4 = 4000
                        My.Forms.MainStartup.UpdateRate5 = 4000
                        My.Forms.MainStartup.UpdateRate6 = 4000
                        My.Forms.MainStartup.UpdateRate7 = 4000
                        My.Forms.MainStartup.UpdateRate8 = 4000
                        My.Forms.MainStartup.UpdateRate9 = 4000
                        My.Forms.MainStartup.UpdateRate10 = 4000
                    Else
                        SampleTime = 5
                        My.Forms.MainStartup.UpdateRate1 = 4500
                        My.Forms.MainStartup.UpdateRate2 = 4500
                        My.Forms.MainStartup.UpdateRate3 = 4500
                        My.Forms.MainStartup.UpdateRate4 = 4500
                        My.Forms.MainStartup.UpdateRate5 = 4500
                        My.Forms.MainStartup.UpdateRate6 = 4500
                        My.Forms.MainStartup.UpdateRate7 = 4500
                        My.Forms.MainStartup.UpdateRate8 = 4500
                        My.Forms.MainStartup.UpdateRate9 = 4500
                        My.Forms.MainStartup.UpdateRate10 = 4500
                    End If

                    ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, ControlMain)
                End If


                If (My.Forms.Keyboard1.Display1.Text = "") Then
                    ' Disposing the default instance means the next My.Forms.Keyboard1 access
                    ' creates a fresh keyboard form.
                    My.Forms.Keyboard1.Dispose()
                Else

                    ' And binds tighter than Or, so this reads (entry >= SampleTime And units are
                    ' "Sec") Or units are not "Sec". The minimum is enforced only for seconds.
                    ' Example: with a minimum of 4, entering 3 in Sec is rejected, while 3 in Min
                    ' is accepted. A non-numeric entry throws here and skips straight to the outer
                    ' Catch, so the trend time is not recalculated.
                    If Convert.ToDecimal(My.Forms.Keyboard1.Display1.Text) >= SampleTime And UnitsCmboBx.Text = "Sec" Or UnitsCmboBx.Text <> "Sec" Then
                        ' Every unit copies the entry unchanged. The value stays in the chosen
                        ' unit and is scaled to seconds only in the trend-time calculation below.
                        If UnitsCmboBx.Text = "Sec" Then
                            SamRateValue.Text = My.Forms.Keyboard1.Display1.Text
                        ElseIf UnitsCmboBx.Text = "Min" Then
                            SamRateValue.Text = My.Forms.Keyboard1.Display1.Text
                        Else
                            SamRateValue.Text = My.Forms.Keyboard1.Display1.Text
                        End If
                        Dim SampleRate As Single
                        ' Round-tripping through Single and the "0.0" format keeps one decimal
                        ' place. For example, 12 becomes "12.0" and 7.46 becomes "7.5".
                        SampleRate = Convert.ToSingle(Convert.ToDecimal(SamRateValue.Text))
                        SamRateValue.Text = String.Format("{0:0.0}", SampleRate)
                        ' GraphSampleRate holds the units index (0 seconds, 1 minutes, 2 hours).
                        ' The numeric rate itself is kept as text in SampleRateValue.
                        SetupInfoTemp.GraphSampleRate = UnitsCmboBx.SelectedIndex
                        SetupInfoTemp.SampleRateValue = SamRateValue.Text
                        ' TimeChangeFlag is raised only when an entry is accepted, not when the
                        ' minimum is substituted.
                        TimeChangeFlag = True
                    Else
                        ' A rejected entry is replaced by 4.0 or 5.0 depending only on
                        ' F4ChannelNumber. That value is stored under the currently selected
                        ' units.
                        If (SetupInfoTemp.F4ChannelNumber = 0) Then
                            MessageBox.Show("The minimum sample rate for the trend plot is 4.0 seconds!")
                            SamRateValue.Text = "4.0"
                        Else
                            MessageBox.Show("The minimum sample rate for the trend plot is 5.0 seconds!")
                            SamRateValue.Text = "5.0"
                        End If
                        SetupInfoTemp.GraphSampleRate = UnitsCmboBx.SelectedIndex
                        SetupInfoTemp.SampleRateValue = SamRateValue.Text
                    End If

                    My.Forms.Keyboard1.Dispose()
                End If

            End If
            ' Maximum trend time = MaxDataPoints × sample rate × seconds per unit (secondsPerUnit). Any
            ' parse or conversion failure is swallowed, and the label keeps its old text.
            Try
                Dim secondsPerUnit As Integer = 0
                Dim CalculatedTime As Decimal = 0
                CalculatedTime = Decimal.Parse(SamRateValue.Text)

                Select Case UnitsCmboBx.SelectedIndex
                    Case 0 'Seconds
                        secondsPerUnit = 1
                    Case 1 'Minutes
                        secondsPerUnit = 60
                    Case 2 'Hours
                        secondsPerUnit = 3600
                    ' An unexpected units index leaves secondsPerUnit at 0, giving a trend time of zero
                    ' seconds.
                    Case Else
                        ' no default
                End Select

                ' CInt rounds to whole seconds and throws OverflowException above Int32.MaxValue,
                ' which the Catch absorbs. Example: with 10000 points at 4.0 Sec, 40000 s gives 11
                ' Hours 6 Minutes 40 Seconds. At 1.0 Min the same points give 600000 s, which is 6
                ' Days 22 Hours 40 Minutes 0 Seconds.
                Dim MaxTrendTime As TimeSpan = TimeSpan.FromSeconds(CInt((My.Forms.MainStartup.MaxDataPoints * CalculatedTime) * secondsPerUnit))
                ' The four tests are mutually exclusive. Each one drops the leading units that are
                ' zero, so only one label text is written.
                If (MaxTrendTime.Days <> 0) Then
                    CalcTimeLbl.Text = "Maximum Trend Time: " & MaxTrendTime.Days.ToString & " Days " & MaxTrendTime.Hours.ToString & " Hours " & MaxTrendTime.Minutes.ToString & " Minutes " & MaxTrendTime.Seconds & " Seconds"
                End If
                If (MaxTrendTime.Days = 0) And (MaxTrendTime.Hours <> 0) Then
                    CalcTimeLbl.Text = "Maximum Trend Time: " & MaxTrendTime.Hours.ToString & " Hours " & MaxTrendTime.Minutes.ToString & " Minutes " & MaxTrendTime.Seconds & " Seconds"
                End If
                If (MaxTrendTime.Days = 0) And (MaxTrendTime.Hours = 0) And (MaxTrendTime.Minutes <> 0) Then
                    CalcTimeLbl.Text = "Maximum Trend Time: " & MaxTrendTime.Minutes.ToString & " Minutes " & MaxTrendTime.Seconds & " Seconds"
                End If
                If (MaxTrendTime.Days = 0) And (MaxTrendTime.Hours = 0) And (MaxTrendTime.Minutes = 0) Then
                    CalcTimeLbl.Text = "Maximum Trend Time: " & MaxTrendTime.Seconds & " Seconds"
                End If

            Catch

            End Try
        Catch Ex As Exception
            My.Forms.Keyboard1.Dispose()
            MessageBox.Show(Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the plot-area background colour. The chart receives the colour converted for
    ''' ChartDirector, and SetupInfoTemp receives it as a string. SetupInfoTemp is not saved to file
    ''' here.
    ''' </summary>
    Private Sub BackColorBtn_Click(sender As Object, e As EventArgs) Handles BackColorBtn.Click
        ' Change the back color of the trend plot
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,Tolerance,PidSets)
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            BackColorBtn.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetPlotAreaColor(ColorToChartDirectorInt(ColorDialog1.Color))
            SetupInfoTemp.GraphBackColor = ColorToString.Convert(ColorDialog1.Color)
            ' The chart is redrawn explicitly so the new plot-area colour shows at once.
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

End Class
