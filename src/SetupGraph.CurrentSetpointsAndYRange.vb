Imports System.IO

Imports Profile
Imports Profile.Utility.ScaleSets
Imports Profile.Utility.ChartBandUpdate
Imports Profile.Utility.SelectForm
Imports ChartDirector

Imports AxMBAXPLib

Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Acts only once IsLoaded is set and the caption is neither "Setup Graph" nor empty. Under
    ''' that guard it relabels the box and records the state in SetupInfoTemp.BandLowCkBx2, without
    ''' touching the chart or writing the file.
    ''' </summary>
    Private Sub LowBandChkBx2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LowBandChkBx2.CheckedChanged
        If IsLoaded = True Then
            If Me.Text = "Setup Graph" Or Me.Text = "" Then
                'do nothing
            Else
                ' SelectForm.Used receives the caption and every form reference before anything
                ' changes. Each handler in this form makes this call before its own work.
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                If LowBandChkBx2.Checked = True Then
                    LowBandChkBx2.Text = "On"
                    SetupInfoTemp.BandLowCkBx2 = True
                Else
                    LowBandChkBx2.Text = "Off"
                    SetupInfoTemp.BandLowCkBx2 = False
                End If
            End If
        End If
    End Sub
    '-=================================================================================================
    'CurSPCkBx1
    Private Sub CurSPCkBx1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurSPCkBx1.CheckedChanged
        ' Same guard as the band box, so toggles made before IsLoaded is set, or under the default
        ' caption, are ignored.
        If IsLoaded = True Then
            If Me.Text = "Setup Graph" Or Me.Text = "" Then
                'do nothing
            Else
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                'turn series on and off
                If CurSPCkBx1.Checked = True Then
                    ' The series is named by the literal "PID 1 Current SP", and the same string
                    ' is used for its axis and colour, so all three must match the chart's series
                    ' name. The ?. skips the call when ChartManager is Nothing, which leaves only
                    ' the label and the setting updated.
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Current SP", True)
                    CurSPCkBx1.Text = "On"
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Current SP", False)
                    CurSPCkBx1.Text = "Off"
                End If
                'left or right axis
                If AxisComboBox1.SelectedIndex = 0 Then
                    ' The axis is applied on every toggle, even when turning the series off, so
                    ' the combo's current choice takes effect whenever the box changes.
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                Else
                    ' Reached for any index but 0, including -1 when nothing is selected.
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                End If
                ' Stores the CheckState value rather than a Boolean. This handler does not save
                ' the file; the value waits in SetupInfoTemp until an axis-limit save serializes
                ' it.
                SetupInfoTemp.PIDCurSPCkBx1 = CurSPCkBx1.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the PID 1 handler, using the "PID 2 Current SP" series, AxisComboBox2 and
    ''' PIDCurSPCkBx2.
    ''' </summary>
    Private Sub CurSPCkBx2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurSPCkBx2.CheckedChanged

        If IsLoaded = True Then
            If Me.Text = "Setup Graph" Or Me.Text = "" Then
                'do nothing
            Else
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                'turn series on and off
                If CurSPCkBx2.Checked = True Then
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Current SP", True)
                    CurSPCkBx2.Text = "On"
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Current SP", False)
                    CurSPCkBx2.Text = "Off"
                End If
                'left or right axis
                If AxisComboBox2.SelectedIndex = 0 Then
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                Else
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                End If
                SetupInfoTemp.PIDCurSPCkBx2 = CurSPCkBx2.CheckState
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the PID 1 handler, using the "PID 3 Current SP" series, AxisComboBox3 and
    ''' PIDCurSPCkBx3.
    ''' </summary>
    Private Sub CurSPCkBx3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurSPCkBx3.CheckedChanged
        If IsLoaded = True Then
            If Me.Text = "Setup Graph" Or Me.Text = "" Then
                'do nothing
            Else
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                'turn series on and off
                If CurSPCkBx3.Checked = True Then
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Current SP", True)
                    CurSPCkBx3.Text = "On"
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Current SP", False)
                    CurSPCkBx3.Text = "Off"
                End If
                'left or right axis
                If AxisComboBox3.SelectedIndex = 0 Then
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 0)
                Else
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 1)
                End If
                SetupInfoTemp.PIDCurSPCkBx3 = CurSPCkBx3.CheckState
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the PID 1 handler, using the "PID 4 Current SP" series, AxisComboBox4 and
    ''' PIDCurSPCkBx4.
    ''' </summary>
    Private Sub CurSPCkBx4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurSPCkBx4.CheckedChanged
        If IsLoaded = True Then
            If Me.Text = "Setup Graph" Or Me.Text = "" Then
                'do nothing
            Else
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                'turn series on and off
                If CurSPCkBx4.Checked = True Then
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Current SP", True)
                    CurSPCkBx4.Text = "On"
                Else
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Current SP", False)
                    CurSPCkBx4.Text = "Off"
                End If
                'left or right axis
                If AxisComboBox4.SelectedIndex = 0 Then
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 0)
                Else
                    ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 1)
                End If
                SetupInfoTemp.PIDCurSPCkBx4 = CurSPCkBx4.CheckState
            End If
        End If
    End Sub

    '=====================================COLOR FUNCTIONS===============================================
    'Current SP colors---------------------------

    Private Sub CurSPBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurSPBtn1.Click

        ' Unlike the check handlers, the colour buttons have no IsLoaded or caption guard and run
        ' on every click.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        'Show ColorDialog as appropriate then release resources
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' A cancelled dialog changes nothing. On OK the same colour goes to the swatch, the
            ' chart series, the main form's live value label and the settings string.
            CurSPBtn1.BackColor = ColorDialog1.Color
            ' ChartDirector takes colours as integers, so the dialog's Color is converted before
            ' it is passed to the series.
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Current SP", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.CurSPValue1.ForeColor = ColorDialog1.Color
            ' Color25 through Color28 hold the PID 1 to PID 4 current-SP colours, stored as text
            ' through ColorToString.Convert. It is not written to disk here.
            SetupInfoTemp.Color25 = ColorToString.Convert(ColorDialog1.Color)
            ' Redraws after the colour change so the new colour shows at once.
            ControlMain.ChartManager?.UpdateChart()
            ' The dialog is disposed on both branches, only after its Color has been read.
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the PID 1 colour button, for "PID 2 Current SP", CurSPValue2 and Color26.
    ''' </summary>
    Private Sub CurSPBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurSPBtn2.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        'Show ColorDialog as appropriate then release resources
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            CurSPBtn2.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Current SP", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.CurSPValue2.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color26 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the PID 1 colour button, for "PID 3 Current SP", CurSPValue3 and Color27.
    ''' </summary>
    Private Sub CurSPBtn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurSPBtn3.Click

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        'Show ColorDialog as appropriate then release resources
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            CurSPBtn3.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Current SP", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.CurSPValue3.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color27 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the PID 1 colour button, for "PID 4 Current SP", CurSPValue4 and Color28.
    ''' </summary>
    Private Sub CurSPBtn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurSPBtn4.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        'Show ColorDialog as appropriate then release resources
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            CurSPBtn4.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Current SP", ColorToChartDirectorInt(ColorDialog1.Color))
            ControlMain.CurSPValue4.ForeColor = ColorDialog1.Color
            SetupInfoTemp.Color28 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    '===============================end of color change==========================================

    '=============================================================================================
    'Y-Max Y axis button clicked, max Y axis value set ()========
    Private Sub YmaxBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YmaxBtn.Click
        ' Validate input
        Try
            ' Here SelectForm.Used sits inside the Try, so an exception from it is reported like
            ' any other in this handler.
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' Clearing first means an empty display after the dialog is read as nothing entered.
            Keyboard1.Display1.Text = "" 'clear the display
            ' ShowDialog blocks until the keypad closes, and the typed text is then read back from
            ' Display1.
            Keyboard1.ShowDialog()
            'watchdog function
            Dim OldValue As Double = 0.0# 'min axis value on chart
            ' Empty text ends the handler with no change and no message.
            If Keyboard1.Display1.Text = "" Then
                'do nothing
            Else
                Try
                    ' If reading the current left minimum throws, 0 is used instead, and a NaN
                    ' minimum lets any value through.
                    OldValue = ControlMain.ChartManager?.GetLeftAxisMin()
                Catch
                    OldValue = 0.0#
                End Try
                If Convert.ToDouble(Keyboard1.Display1.Text) > OldValue Or Double.IsNaN(OldValue) Then
                    ' The chart, the main form's value and the setting are all updated before the
                    ' save, so they stay changed even when the save reports an error.
                    ControlMain.ChartManager?.SetLeftAxisMax(Convert.ToDouble(Keyboard1.Display1.Text))
                    ControlMain.MaxYAxisValue = Keyboard1.Display1.Text
                    SetupInfoTemp.YaxisMaxL = Keyboard1.Display1.Text
                    ' A black label on the main form marks left auto-scale as off.
                    ControlMain.LAutoScaleLbl.ForeColor = Color.Black 'our flag to indicate auto scale on is now set to off, so change lbl
                    ' Writes the whole SetupInfoTemp, including earlier colour and check-state
                    ' edits, to FileName in the folder of GetCommandLineArgs()(0), the program's
                    ' own path.
                    If File1.SaveXML(Path.Combine(Path.GetDirectoryName(Environment.GetCommandLineArgs()(0)), FileName), SetupInfoTemp, GetType(SetupInfo)) = True Then
                        MessageBox.Show("Left Y-Axis Max saved")
                        ' The left scale box is unchecked only after a successful save, and a
                        ' failed save leaves it as it was.
                        LeftScaleCkBx.Checked = False
                    Else
                        MessageBox.Show("Save Error")
                    End If
                Else
                    MessageBox.Show(" Enter a value above the minimum axis value on the chart")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Left Y-Axis Max not saved: " & ex.Message)
        End Try
    End Sub
    'Y-Min Y axis button is clicked, min Y axis value set ()========
    Private Sub YminBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YminBtn.Click
        ' Here SelectForm.Used runs outside the Try, so an exception from it is not reported as
        ' it is in the maximum handler.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Try
            Keyboard1.Display1.Text = "" 'clear the display
            Keyboard1.ShowDialog()
            '0 min axis value on chart is the default
            Dim OldValue As Double = 0.0#
            If Keyboard1.Display1.Text = "" Then
                'do nothing
            Else
                Try
                    ' If the maximum cannot be read, 1000 is used instead, so a typed value must
                    ' then be below 1000.
                    OldValue = ControlMain.ChartManager?.GetLeftAxisMax()
                Catch
                    OldValue = 1000.0#
                End Try
                ' For example, with the left maximum at 200, typing 50 passes and 250 is refused.
                ' Non-numeric text throws here and is reported by the Catch.
                If Convert.ToDouble(Keyboard1.Display1.Text) < OldValue Or Double.IsNaN(OldValue) Then
                    ControlMain.ChartManager?.SetLeftAxisMin(Keyboard1.Display1.Text)
                    ' Kept on the main form as text, like MaxYAxisValue.
                    ControlMain.MinYAxisValue = Keyboard1.Display1.Text
                    SetupInfoTemp.YaxisMinL = Keyboard1.Display1.Text
                    ControlMain.LAutoScaleLbl.ForeColor = Color.Black 'our flag to indicate auto scale on is now set to off, so change lbl
                    If File1.SaveXML(Path.Combine(Path.GetDirectoryName(Environment.GetCommandLineArgs()(0)), FileName), SetupInfoTemp, GetType(SetupInfo)) = True Then
                        MessageBox.Show("Left Y-Axis Min saved")
                        LeftScaleCkBx.Checked = False
                    Else
                        MessageBox.Show("Save Error")
                    End If
                Else
                    MessageBox.Show(" Enter a value below the maximum axis value on the chart")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Left Y-Axis Min not saved: " & ex.Message)
        End Try
    End Sub

    'Right Y-Min axis button clicked, min right Y axis value set ()========
    Private Sub YRHminBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YRHminBtn.Click
        ' The right-axis version of the left minimum handler. It uses the same keypad flow, is
        ' checked against the right maximum with the 1000 fallback, and has its whole body inside
        ' the Try.
        Try
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Keyboard1.Display1.Text = "" 'clear the display
            Keyboard1.ShowDialog()
            'watchdog function
            Dim OldValue As Double = 0.0#
            If Keyboard1.Display1.Text = "" Then
                'do nothing
            Else
                Try
                    OldValue = ControlMain.ChartManager?.GetRightAxisMax()
                Catch
                    OldValue = 1000.0#
                End Try
                If Convert.ToDouble(Keyboard1.Display1.Text) < OldValue Or Double.IsNaN(OldValue) Then
                    ' Unlike the left side, no ControlMain field receives the right minimum. It is
                    ' held only by the chart and SetupInfoTemp.YaxisMinR.
                    ControlMain.ChartManager?.SetRightAxisMin(Keyboard1.Display1.Text)
                    SetupInfoTemp.YaxisMinR = Keyboard1.Display1.Text
                    ' A black label marks right auto-scale as off.
                    ControlMain.RAutoScaleLbl.ForeColor = Color.Black 'our flag to indicate auto scale on is now set to off, so change lbl
                    ' Same save path as the left handlers, writing the whole settings object.
                    If File1.SaveXML(Path.Combine(Path.GetDirectoryName(Environment.GetCommandLineArgs()(0)), FileName), SetupInfoTemp, GetType(SetupInfo)) = True Then
                        MessageBox.Show("Right Y-Axis Min saved")
                        ' The right scale box is unchecked only when the save succeeds.
                        RightScaleCkBx.Checked = False
                    Else
                        MessageBox.Show("Save Error")
                    End If
                Else
                    MessageBox.Show(" Enter a value below the maximum axis value on the chart")
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Right Y-Axis Min not saved: " & ex.Message)
        End Try
    End Sub

End Class
