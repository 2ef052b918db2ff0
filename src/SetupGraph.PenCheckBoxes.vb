#Region "Imports"

Imports AxMBAXPLib
Imports Profile.FileIO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports Profile.InstDeclares
Imports Profile.Settings
Imports ProfileUserLib

#End Region

Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"

#End Region

#Region "Properties"

#End Region

#Region "Form Calls and Settings"

#End Region

#Region "Form Functions"

#End Region

#Region "Button Clicks"

#End Region

#Region "Control Activities"

#Region "CheckBoxes"

    ''' <summary>
    ''' Shows or hides the PID 1 heating-power series on the right axis. Only this handler also
    ''' renames its series. When SingleSetpointEnabled1 is True the label is built from
    ''' CascadeSecInput1, otherwise from CascadePriInput1. For example, a primary input named "Input
    ''' 1" gives "Input 1 Heat PWR".
    ''' </summary>
    Private Sub PenChkBx9_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx9.CheckedChanged
        ' VB's And evaluates all three tests. The handler acts only when IsLoaded is True and the
        ' title is neither "Setup Graph" nor empty. The same guard opens every handler here, and
        ' SelectForm.Used is always called before any chart change.
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx9.Checked Then
                ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Heat PWR", True)
                PenChkBx9.Text = "On"
                If ControlMain.SingleSetpointEnabled1 Then
                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", ControlMain.CascadeSecInput1 & " Heat PWR")
                Else
                    ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", ControlMain.CascadePriInput1 & " Heat PWR")
                End If
                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Heat PWR", 1)
                ' The right axis is shared by all heat and cool series, so each handler that turns
                ' one on sets its range. The minimum is 0 only when the cool pen is off and
                ' F4ChannelNumber is not 20. Otherwise it is -105. With cool off and channel 5 the
                ' range becomes 0 to 105, but on channel 20 it is -105 to 105 even with no cool
                ' series shown.
                If Not PenChkBx10.Checked And SetupInfoTemp.F4ChannelNumber <> 20 Then ControlMain.ChartManager?.SetRightAxisMin(0) Else ControlMain.ChartManager?.SetRightAxisMin(-105)
                ControlMain.ChartManager?.SetRightAxisMax(105)
                ControlMain.RAutoScaleLbl.Visible = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Heat PWR", False)
                PenChkBx9.Text = "Off"
            End If
            ' CheckState rather than Checked is stored, so Indeterminate would be kept as its own
            ' value.
            SetupInfoTemp.PenCkBx9 = PenChkBx9.CheckState
        End If
    End Sub

    ''' <summary>
    ''' Cool power is always drawn on a symmetric -100 to 100 right axis, whatever the heat pen or
    ''' channel. If PID 1 heat had just set 0 to 105, checking cool narrows the top to 100.
    ''' </summary>
    Private Sub PenChkBx10_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx10.CheckedChanged
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx10.Checked Then
                ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Cool PWR", True)
                PenChkBx10.Text = "On"
                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Cool PWR", 1)
                ControlMain.ChartManager?.SetRightAxisMin(-100)
                ControlMain.ChartManager?.SetRightAxisMax(100)
                ControlMain.RAutoScaleLbl.Visible = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Cool PWR", False)
                PenChkBx10.Text = "Off"
            End If
            SetupInfoTemp.PenCkBx10 = PenChkBx10.CheckState
        End If
    End Sub

    ''' <summary>
    ''' PID 2 heating power follows the PID 1 heat rules for axis and range, but its display name is
    ''' never changed. The lower bound depends on PenChkBx12 and on F4ChannelNumber not being 20,
    ''' with a maximum of 105.
    ''' </summary>
    Private Sub PenChkBx11_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx11.CheckedChanged
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx11.Checked Then
                ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Heat PWR", True)
                PenChkBx11.Text = "On"
                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Heat PWR", 1)
                ' Example: with PID 2 cool checked, the minimum is -105 and the range is -105 to
                ' 105. With it unchecked and channel 3, the range is 0 to 105.
                If Not PenChkBx12.Checked And SetupInfoTemp.F4ChannelNumber <> 20 Then ControlMain.ChartManager?.SetRightAxisMin(0) Else ControlMain.ChartManager?.SetRightAxisMin(-105)
                ControlMain.ChartManager?.SetRightAxisMax(105)
                ControlMain.RAutoScaleLbl.Visible = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Heat PWR", False)
                PenChkBx11.Text = "Off"
            End If
            SetupInfoTemp.PenCkBx11 = PenChkBx11.CheckState
        End If
    End Sub

    ''' <summary>
    ''' Same as the PID 1 cool handler, for the "PID 2 Cool PWR" series, with a fixed -100 to 100
    ''' range.
    ''' </summary>
    Private Sub PenChkBx12_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx12.CheckedChanged
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx12.Checked Then
                ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Cool PWR", True)
                PenChkBx12.Text = "On"
                ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Cool PWR", 1)
                ControlMain.ChartManager?.SetRightAxisMin(-100)
                ControlMain.ChartManager?.SetRightAxisMax(100)
                ControlMain.RAutoScaleLbl.Visible = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Cool PWR", False)
                PenChkBx12.Text = "Off"
            End If
            SetupInfoTemp.PenCkBx12 = PenChkBx12.CheckState
        End If
    End Sub

    ''' <summary>
    ''' PID 3 heat uses a 100 ceiling instead of 105 and ignores F4ChannelNumber. The minimum
    ''' depends only on whether PenChkBx14 is checked.
    ''' </summary>
    Private Sub PenChkBx13_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx13.CheckedChanged
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx13.Checked Then
                ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Heat PWR", True)
                PenChkBx13.Text = "On"
                ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Heat PWR", 1)
                ' Example: with PID 3 cool off, the axis becomes 0 to 100. With it on, the axis
                ' becomes -100 to 100.
                If Not PenChkBx14.Checked Then ControlMain.ChartManager?.SetRightAxisMin(0) Else ControlMain.ChartManager?.SetRightAxisMin(-100)
                ControlMain.ChartManager?.SetRightAxisMax(100)
                ControlMain.RAutoScaleLbl.Visible = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Heat PWR", False)
                PenChkBx13.Text = "Off"
            End If
            SetupInfoTemp.PenCkBx13 = PenChkBx13.CheckState
        End If
    End Sub

    ''' <summary>
    ''' Fixed -100 to 100 range for the PID 3 cooling series. The axis is the same shared one that
    ''' the heat handlers set, so whichever handler ran last decides the range.
    ''' </summary>
    Private Sub PenChkBx14_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx14.CheckedChanged
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx14.Checked Then
                ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Cool PWR", True)
                PenChkBx14.Text = "On"
                ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Cool PWR", 1)
                ControlMain.ChartManager?.SetRightAxisMin(-100)
                ControlMain.ChartManager?.SetRightAxisMax(100)
                ControlMain.RAutoScaleLbl.Visible = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Cool PWR", False)
                PenChkBx14.Text = "Off"
            End If
            SetupInfoTemp.PenCkBx14 = PenChkBx14.CheckState
        End If
    End Sub

    ''' <summary>
    ''' Same rules as PID 3 heat, paired with PenChkBx16. The range is 0 to 100, or -100 to 100 when
    ''' PID 4 cool is checked.
    ''' </summary>
    Private Sub PenChkBx15_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx15.CheckedChanged
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx15.Checked Then
                ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Heat PWR", True)
                PenChkBx15.Text = "On"
                ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Heat PWR", 1)
                If Not PenChkBx16.Checked Then ControlMain.ChartManager?.SetRightAxisMin(0) Else ControlMain.ChartManager?.SetRightAxisMin(-100)
                ControlMain.ChartManager?.SetRightAxisMax(100)
                ControlMain.RAutoScaleLbl.Visible = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Heat PWR", False)
                PenChkBx15.Text = "Off"
            End If
            SetupInfoTemp.PenCkBx15 = PenChkBx15.CheckState
        End If
    End Sub

    ''' <summary>
    ''' Fixed -100 to 100 range for the PID 4 cooling series on the shared right axis.
    ''' </summary>
    Private Sub PenChkBx16_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx16.CheckedChanged
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx16.Checked Then
                ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Cool PWR", True)
                PenChkBx16.Text = "On"
                ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Cool PWR", 1)
                ControlMain.ChartManager?.SetRightAxisMin(-100)
                ControlMain.ChartManager?.SetRightAxisMax(100)
                ControlMain.RAutoScaleLbl.Visible = True
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Cool PWR", False)
                PenChkBx16.Text = "Off"
            End If
            SetupInfoTemp.PenCkBx16 = PenChkBx16.CheckState
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to CurrentSPCkBx1 and writes to
    ''' SetupInfoTemp.PenCkBx17. No axis is assigned for the setpoint series, and the right-axis
    ''' range is not touched.
    ''' </summary>
    Private Sub PenChkBx17_CheckedChanged(sender As Object, e As EventArgs) Handles CurrentSPCkBx1.CheckedChanged
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If CurrentSPCkBx1.Checked Then
                ControlMain.ChartManager?.SetSeriesEnabled("Current Setpoint", True)
                CurrentSPCkBx1.Text = "On"
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("Current Setpoint", False)
                ControlMain.ChartManager?.SetSeriesEnabled("High Band", False)
                ControlMain.ChartManager?.SetSeriesEnabled("Low Band", False)
                CurrentSPCkBx1.Text = "Off"
            End If
            ' The tolerance bands are re-enabled only when the setpoint is on and the matching
            ' SetupInfoTemp flag is True. Unchecking the setpoint switches both band series off.
            If CurrentSPCkBx1.Checked And SetupInfoTemp.HighBandTolCkBx1 = True Then ControlMain.ChartManager?.SetSeriesEnabled("High Band", True)
            If CurrentSPCkBx1.Checked And SetupInfoTemp.LowBandTolCkBx1 = True Then ControlMain.ChartManager?.SetSeriesEnabled("Low Band", True)
            SetupInfoTemp.PenCkBx17 = CurrentSPCkBx1.CheckState
        End If
    End Sub

    ''' <summary>
    ''' Toggles the "Limit 1" series and records the state. The series' axis and the chart ranges
    ''' are left alone.
    ''' </summary>
    Private Sub PenChkBx18_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx18.CheckedChanged
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx18.Checked Then
                ControlMain.ChartManager?.SetSeriesEnabled("Limit 1", True)
                PenChkBx18.Text = "On"
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("Limit 1", False)
                PenChkBx18.Text = "Off"
            End If
            SetupInfoTemp.PenCkBx18 = PenChkBx18.CheckState
        End If
    End Sub

    ''' <summary>
    ''' Same as the Limit 1 handler, for the "Limit 2" series, stored in PenCkBx19.
    ''' </summary>
    Private Sub PenChkBx19_CheckedChanged(sender As Object, e As EventArgs) Handles PenChkBx19.CheckedChanged
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If PenChkBx19.Checked Then
                ControlMain.ChartManager?.SetSeriesEnabled("Limit 2", True)
                PenChkBx19.Text = "On"
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("Limit 2", False)
                PenChkBx19.Text = "Off"
            End If
            SetupInfoTemp.PenCkBx19 = PenChkBx19.CheckState
        End If
    End Sub

#End Region

#Region "TextBoxes"

    ''' <summary>
    ''' TextChanged fires on every keystroke, so SelectForm.Used, the chart title and AxisTitleL are
    ''' all updated once per character typed. An emptied box gives an empty left-axis title and
    ''' stores an empty string.
    ''' </summary>
    Private Sub LeftAxisNameTxBx_TextChanged(sender As Object, e As EventArgs) Handles LeftAxisNameTxBx.TextChanged
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ControlMain.ChartManager?.SetLeftAxisTitle(LeftAxisNameTxBx.Text)
            SetupInfoTemp.AxisTitleL = LeftAxisNameTxBx.Text
        End If
    End Sub

    ''' <summary>
    ''' Same per-keystroke behaviour for the right-axis title, stored in AxisTitleR. That axis is
    ''' the one the power series are placed on.
    ''' </summary>
    Private Sub RightAxisNameTxBx_TextChanged(sender As Object, e As EventArgs) Handles RightAxisNameTxBx.TextChanged
        If IsLoaded And Me.Text <> "Setup Graph" And Me.Text <> "" Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ControlMain.ChartManager?.SetRightAxisTitle(RightAxisNameTxBx.Text)
            SetupInfoTemp.AxisTitleR = RightAxisNameTxBx.Text
        End If
    End Sub

#End Region

#End Region

#Region "Info Collected From Other Forms"

#End Region

#Region "Designer"

#Region "Controls"

#End Region

#End Region

End Class
