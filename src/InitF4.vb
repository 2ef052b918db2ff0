''' <summary>
''' F4-specific initialization module. Handles display configuration
''' and menu visibility for the F4 controller.
''' </summary>
Public Class InitF4

    ''' <summary>
    ''' Initializes display elements and menus for the F4 controller.
    ''' </summary>
    ''' <param name="ControlMain">The main control form</param>
    ''' <param name="DataLogSetup">The data log setup form</param>
    Public Shared Sub Displays(ControlMain As Main1, DataLogSetup As DataLogSetup)

        ' Every step shares one Try with an empty Catch. The first failing assignment silently
        ' skips all later ones, while the controls already hidden stay hidden.
        Try ' main form Now-- Control 1

            ' Hide multi-alarm displays
            ControlMain.Limit1Lbl.Visible = False
            ControlMain.LimitValue1.Visible = False
            ControlMain.Limit2Lbl.Visible = False
            ControlMain.LimitValue2.Visible = False

            ' Only alarms 1 and 2 stay on the main form. Labels and status indicators 3 to 8 are
            ' hidden in pairs, so no label is left without its status.
            ControlMain.AlarmLbl3.Visible = False
            ControlMain.AlarmStatus3.Visible = False
            ControlMain.AlarmLbl4.Visible = False
            ControlMain.AlarmStatus4.Visible = False
            ControlMain.AlarmLbl5.Visible = False
            ControlMain.AlarmStatus5.Visible = False
            ControlMain.AlarmLbl6.Visible = False
            ControlMain.AlarmStatus6.Visible = False
            ControlMain.AlarmLbl7.Visible = False
            ControlMain.AlarmStatus7.Visible = False
            ControlMain.AlarmLbl8.Visible = False
            ControlMain.AlarmStatus8.Visible = False
            ControlMain.LimitStatusPanel.Visible = False

            ControlMain.TotalTimeLbl.Visible = False
            ControlMain.TotalTimeRaimLbl.Visible = False

            ' Update menu visibility
            ControlMain.Alarms14MenuItem.Text = "Alarms 1 and 2"
            ' The menus are trimmed to match the hidden displays. The first alarm item is renamed
            ' to cover two alarms. The items for alarms 5–8, limits, open loop detection, tuning
            ' and PID sets are hidden.
            ControlMain.Alarms58MenuItem.Visible = False
            ControlMain.LimitMenuItem.Visible = False
            ControlMain.OpenLoopDetectAlarmsMenuItem.Visible = False
            ControlMain.TuningMenuItem.Visible = False
            ControlMain.PIDSetsMenuItem.Visible = False

            ' Disable setpoints in data logging forms
            DataLogSetup.CurSPCkBx1.Visible = False
            ' For both data log zones, the current setpoint box is hidden and the zone setpoint
            ' box is relabelled "Setpoint", leaving one setpoint choice per zone.
            DataLogSetup.ZoneSPCkBx1.Text = "Setpoint"

            DataLogSetup.CurSPCkBx2.Visible = False
            DataLogSetup.ZoneSPCkBx2.Text = "Setpoint"

        Catch
            ' Silently handle errors - never show message boxes
        End Try
    End Sub

End Class
