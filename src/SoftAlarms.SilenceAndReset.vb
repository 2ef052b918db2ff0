Imports Profile.Utility.MainStartup
Imports System.IO
Imports PdfSharpCore.Pdf

Partial Public Class SoftAlarms
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Silences channel 1 only by raising AlarmSilence1 on ControlMain. Unlike channels 2 to 8, it
    ''' leaves AudibleCkBx1, SetupInfoTemp and the settings file untouched, so the audible setting
    ''' for channel 1 is not written to disk by this click. Nothing on this form sets the flag back
    ''' to False.
    ''' </summary>
    Private Sub AlmSilBtn1_Click(sender As Object, e As EventArgs) Handles AlmSilBtn1.Click
        ControlMain.AlarmSilence1 = True
    End Sub
    ''' <summary>
    ''' Wired to AlarmSettingsBtn, not ReturnBtn. It copies every setpoint and every enable and
    ''' audible checkbox for all eight channels into SetupInfoTemp, then writes the whole structure
    ''' to the shared settings file and reports the result in a message box. The form stays open
    ''' afterwards; ReturnBtn_Click_1 closes it.
    ''' </summary>
    Private Sub AlarmSettingsBtn_Click(sender As Object, e As EventArgs) Handles AlarmSettingsBtn.Click
        ' Folder and file name are rebuilt on every click rather than cached, so a change to
        ' FileName between clicks takes effect on the next save.
        Dim SettingsFolder As String
        Dim SettingsFile As String

        ' Every handler on this form makes this same call first, with the form's title and the
        ' shared setup, control and settings objects, before it reads or changes any of them.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
        FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
            Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
            Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        '----------------------------------------------------------------------------------------------------
        ' update the setting in the settings structure
        '----------------------------------------------------------------------------------------------------
        ' High Alarms
        SetupInfoTemp.AlarmHigh1 = HighAlmValue1.Text       ' Alarm setpoint - high
        ' Each setpoint is taken as the raw text of its box, with no parsing or range check here.
        ' An empty box, or a low setpoint above its high, reaches SetupInfoTemp and the file
        ' unchanged. Index n of HighAlmValue and LowAlmValue belongs to alarm channel n.
        SetupInfoTemp.AlarmHigh2 = HighAlmValue2.Text       ' Alarm setpoint - high
        SetupInfoTemp.AlarmHigh3 = HighAlmValue3.Text       ' Alarm setpoint - high
        SetupInfoTemp.AlarmHigh4 = HighAlmValue4.Text       ' Alarm setpoint - high
        SetupInfoTemp.AlarmHigh5 = HighAlmValue5.Text       ' Alarm setpoint - high
        SetupInfoTemp.AlarmHigh6 = HighAlmValue6.Text       ' Alarm setpoint - high
        SetupInfoTemp.AlarmHigh7 = HighAlmValue7.Text       ' Alarm setpoint - high
        SetupInfoTemp.AlarmHigh8 = HighAlmValue8.Text       ' Alarm setpoint - high


        ' Low Alarms
        SetupInfoTemp.AlarmLow1 = LowAlmValue1.Text   ' Alarm setpoint - low
        SetupInfoTemp.AlarmLow2 = LowAlmValue2.Text   ' Alarm setpoint - low
        SetupInfoTemp.AlarmLow3 = LowAlmValue3.Text   ' Alarm setpoint - low
        SetupInfoTemp.AlarmLow4 = LowAlmValue4.Text   ' Alarm setpoint - low
        SetupInfoTemp.AlarmLow5 = LowAlmValue5.Text   ' Alarm setpoint - low
        SetupInfoTemp.AlarmLow6 = LowAlmValue6.Text   ' Alarm setpoint - low
        SetupInfoTemp.AlarmLow7 = LowAlmValue7.Text   ' Alarm setpoint - low
        SetupInfoTemp.AlarmLow8 = LowAlmValue8.Text   ' Alarm setpoint - low


        ' Check Boxes High
        SetupInfoTemp.AlarmHighCkBx1 = CType(HighAlarmCkBx1.Checked, Object)   ' enable high
        ' CType to Object boxes each checkbox's Boolean state before it is assigned. HighAlarmCkBx
        ' n enables the high alarm whose setpoint came from HighAlmValue n above.
        SetupInfoTemp.AlarmHighCkBx2 = CType(HighAlarmCkBx2.Checked, Object)   ' enable high
        SetupInfoTemp.AlarmHighCkBx3 = CType(HighAlarmCkBx3.Checked, Object)   ' enable high
        SetupInfoTemp.AlarmHighCkBx4 = CType(HighAlarmCkBx4.Checked, Object)   ' enable high
        SetupInfoTemp.AlarmHighCkBx5 = CType(HighAlarmCkBx5.Checked, Object)   ' enable high
        SetupInfoTemp.AlarmHighCkBx6 = CType(HighAlarmCkBx6.Checked, Object)   ' enable high
        SetupInfoTemp.AlarmHighCkBx7 = CType(HighAlarmCkBx7.Checked, Object)   ' enable high
        SetupInfoTemp.AlarmHighCkBx8 = CType(HighAlarmCkBx8.Checked, Object)   ' enable high

        ' Check Boxes Low
        SetupInfoTemp.AlarmLowCkBx1 = CType(LowAlarmCkBx1.Checked, Object)   ' enable low
        ' Low enables follow the same index pairing: LowAlarmCkBx n goes with LowAlmValue n.
        SetupInfoTemp.AlarmLowCkBx2 = CType(LowAlarmCkBx2.Checked, Object)   ' enable low
        SetupInfoTemp.AlarmLowCkBx3 = CType(LowAlarmCkBx3.Checked, Object)   ' enable low
        SetupInfoTemp.AlarmLowCkBx4 = CType(LowAlarmCkBx4.Checked, Object)   ' enable low
        SetupInfoTemp.AlarmLowCkBx5 = CType(LowAlarmCkBx5.Checked, Object)   ' enable low
        SetupInfoTemp.AlarmLowCkBx6 = CType(LowAlarmCkBx6.Checked, Object)   ' enable low
        SetupInfoTemp.AlarmLowCkBx7 = CType(LowAlarmCkBx7.Checked, Object)   ' enable low
        SetupInfoTemp.AlarmLowCkBx8 = CType(LowAlarmCkBx8.Checked, Object)   ' enable low

        ' Check Boxes Audible
        SetupInfoTemp.AudibleCkBx1 = CType(AudibleCkBx1.Checked, Object)
        ' These are the same audible flags that the silence buttons for channels 2 to 8 clear one
        ' at a time. Saving here after a silence writes back whatever each checkbox shows now, so
        ' a silenced channel stays silent unless its box is ticked again first.
        SetupInfoTemp.AudibleCkBx2 = CType(AudibleCkBx2.Checked, Object)
        SetupInfoTemp.AudibleCkBx3 = CType(AudibleCkBx3.Checked, Object)
        SetupInfoTemp.AudibleCkBx4 = CType(AudibleCkBx4.Checked, Object)
        SetupInfoTemp.AudibleCkBx5 = CType(AudibleCkBx5.Checked, Object)
        SetupInfoTemp.AudibleCkBx6 = CType(AudibleCkBx6.Checked, Object)
        SetupInfoTemp.AudibleCkBx7 = CType(AudibleCkBx7.Checked, Object)
        SetupInfoTemp.AudibleCkBx8 = CType(AudibleCkBx8.Checked, Object)

        ' save settings
        SettingsFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        ' The file sits under ProcessView\Settings in the machine-wide common application data
        ' folder, so every user of the machine reads and writes the same copy.
        SettingsFile = Path.Combine(SettingsFolder, FileName)

        ' SaveXML gets the path, the structure and GetType(SetupInfo). A True result shows
        ' "Settings Saved", and anything else shows "Save Error". Either way, SetupInfoTemp keeps
        ' the values just copied into it.
        If Profile.Utility.File1.SaveXML(SettingsFile, SetupInfoTemp, GetType(SetupInfo)) Then
            MessageBox.Show("Settings Saved")
        Else
            MessageBox.Show("Save Error")
        End If
    End Sub
    ''' <summary>
    ''' Closes this form without saving. Text still in the boxes is lost unless the settings button
    ''' was pressed, but values already copied into the shared SetupInfoTemp by earlier clicks stay
    ''' there.
    ''' </summary>
    Private Sub ReturnBtn_Click_1(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Silences channel 2. It unchecks its audible box, copies that one flag into SetupInfoTemp and
    ''' saves the whole structure at once. The uncheck must come before the copy, because the stored
    ''' value is read back from the checkbox. Channels 3 to 8 repeat this pattern with their own
    ''' index.
    ''' </summary>
    Private Sub AlmSilBtn2_Click(sender As Object, e As EventArgs) Handles AlmSilBtn2.Click
        Dim SettingsFolder As String
        Dim SettingsFile As String

        ' Same preliminary call as in every other handler.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
        FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
            Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
            Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        ' delete the current setting and update file
        AudibleCkBx2.Checked = False

        ' Check Boxes Audible
        SetupInfoTemp.AudibleCkBx2 = CType(AudibleCkBx2.Checked, Object)

        ' save settings
        SettingsFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        SettingsFile = Path.Combine(SettingsFolder, FileName)

        ' Only a failed save is reported here; a successful save is silent, unlike the full save
        ' above. Because the whole SetupInfoTemp is written, anything other code has already
        ' placed in it is saved too. Setpoint text sitting unsaved in the boxes is not saved,
        ' because this handler does not copy it.
        If Not Profile.Utility.File1.SaveXML(SettingsFile, SetupInfoTemp, GetType(SetupInfo)) Then
            MessageBox.Show("Save Error")
        End If
    End Sub
    ''' <summary>
    ''' Also handles Button1.Click, so that button silences channel 3 as well.
    ''' </summary>
    Private Sub AlmSilBtn3_Click(sender As Object, e As EventArgs) Handles AlmSilBtn3.Click, Button1.Click
        Dim SettingsFolder As String
        Dim SettingsFile As String

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
        FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
            Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
            Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        ' delete the current setting and update file
        AudibleCkBx3.Checked = False

        ' Check Boxes Audible
        SetupInfoTemp.AudibleCkBx3 = CType(AudibleCkBx3.Checked, Object)

        ' save settings
        SettingsFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        SettingsFile = Path.Combine(SettingsFolder, FileName)

        ' As with channel 2, a failed save leaves AudibleCkBx3 unchecked on screen and False in
        ' SetupInfoTemp, even though the file still holds the old flag.
        If Not Profile.Utility.File1.SaveXML(SettingsFile, SetupInfoTemp, GetType(SetupInfo)) Then
            MessageBox.Show("Save Error")
        End If
    End Sub
    ''' <summary>
    ''' Channel 4 silence: AudibleCkBx4 is cleared and persisted.
    ''' </summary>
    Private Sub AlmSilBtn4_Click(sender As Object, e As EventArgs) Handles AlmSilBtn4.Click
        Dim SettingsFolder As String
        Dim SettingsFile As String

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
        FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
            Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
            Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        ' delete the current setting and update file
        AudibleCkBx4.Checked = False

        ' Check Boxes Audible
        SetupInfoTemp.AudibleCkBx4 = CType(AudibleCkBx4.Checked, Object)

        ' save settings
        SettingsFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        SettingsFile = Path.Combine(SettingsFolder, FileName)

        If Not Profile.Utility.File1.SaveXML(SettingsFile, SetupInfoTemp, GetType(SetupInfo)) Then
            MessageBox.Show("Save Error")
        End If
    End Sub
    ''' <summary>
    ''' Channel 5 silence, same steps with index 5.
    ''' </summary>
    Private Sub AlmSilBtn5_Click(sender As Object, e As EventArgs) Handles AlmSilBtn5.Click
        Dim SettingsFolder As String
        Dim SettingsFile As String

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
        FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
            Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
            Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        ' delete the current setting and update file
        AudibleCkBx5.Checked = False

        ' Check Boxes Audible
        SetupInfoTemp.AudibleCkBx5 = CType(AudibleCkBx5.Checked, Object)

        ' save settings
        SettingsFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        SettingsFile = Path.Combine(SettingsFolder, FileName)

        If Not Profile.Utility.File1.SaveXML(SettingsFile, SetupInfoTemp, GetType(SetupInfo)) Then
            MessageBox.Show("Save Error")
        End If
    End Sub
    ''' <summary>
    ''' Channel 6 silence, same steps with index 6.
    ''' </summary>
    Private Sub AlmSilBtn6_Click(sender As Object, e As EventArgs) Handles AlmSilBtn6.Click
        Dim SettingsFolder As String
        Dim SettingsFile As String

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
        FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
            Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
            Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        ' delete the current setting and update file
        AudibleCkBx6.Checked = False

        ' Check Boxes Audible
        SetupInfoTemp.AudibleCkBx6 = CType(AudibleCkBx6.Checked, Object)

        ' save settings
        SettingsFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        SettingsFile = Path.Combine(SettingsFolder, FileName)

        If Not Profile.Utility.File1.SaveXML(SettingsFile, SetupInfoTemp, GetType(SetupInfo)) Then
            MessageBox.Show("Save Error")
        End If
    End Sub
    ''' <summary>
    ''' Channel 7 silence, same steps with index 7.
    ''' </summary>
    Private Sub AlmSilBtn7_Click(sender As Object, e As EventArgs) Handles AlmSilBtn7.Click
        Dim SettingsFolder As String
        Dim SettingsFile As String

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
        FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
            Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
            Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        ' delete the current setting and update file
        AudibleCkBx7.Checked = False

        ' Check Boxes Audible
        SetupInfoTemp.AudibleCkBx7 = CType(AudibleCkBx7.Checked, Object)

        ' save settings
        SettingsFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        SettingsFile = Path.Combine(SettingsFolder, FileName)

        If Not Profile.Utility.File1.SaveXML(SettingsFile, SetupInfoTemp, GetType(SetupInfo)) Then
            MessageBox.Show("Save Error")
        End If
    End Sub
    ''' <summary>
    ''' Channel 8 silence. Channels 2 to 8 each map button n to AudibleCkBx n and
    ''' SetupInfoTemp.AudibleCkBx n, with no cross-channel effect.
    ''' </summary>
    Private Sub AlmSilBtn8_Click(sender As Object, e As EventArgs) Handles AlmSilBtn8.Click
        Dim SettingsFolder As String
        Dim SettingsFile As String

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
        FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
            Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
            Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        ' delete the current setting and update file
        AudibleCkBx8.Checked = False

        ' Check Boxes Audible
        SetupInfoTemp.AudibleCkBx8 = CType(AudibleCkBx8.Checked, Object)

        ' save settings
        SettingsFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        SettingsFile = Path.Combine(SettingsFolder, FileName)

        If Not Profile.Utility.File1.SaveXML(SettingsFile, SetupInfoTemp, GetType(SetupInfo)) Then
            MessageBox.Show("Save Error")
        End If
    End Sub
    ''' <summary>
    ''' Resets channel 1. It asks for a fresh login when re-authentication is on, then writes an
    ''' audit entry and raises both the high and low clear flags for channel 1 on ControlMain. The
    ''' reset handlers in this class cover channels 1 to 6.
    ''' </summary>
    Private Sub AlmResetBtn1_Click(sender As Object, e As EventArgs) Handles AlmResetBtn1.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
    FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
        Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
        Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        ' ReAuthenticationCkBx is read from Menus on every click, so switching it elsewhere
        ' changes the next reset without reopening this form.
        If (Menus.ReAuthenticationCkBx = True) Then
            ' ShowDialog blocks until Login1 closes, so the condition below sees the result of
            ' this login attempt.
            Login1.ShowDialog()
        End If
        ' VB's And and Or evaluate both sides, so Login1.DialogResult and LoginFlag are read even
        ' when re-authentication is off, but then the Or lets the reset through on its own. With
        ' re-authentication on, the reset needs both an OK result and LoginFlag True. Example: the
        ' operator cancels, the result is Cancel, so False And anything is False, and False Or
        ' False is False, so nothing is logged or cleared.
        If ((Login1.DialogResult = (System.Windows.Forms.DialogResult.OK) And (LoginFlag = True)) Or (Menus.ReAuthenticationCkBx = False)) Then
            ' The audit entry is written before the flags are set. If AddAudit.Controller throws,
            ' the clear flags stay unset, so no reset happens without its audit record. The two
            ' "NA" arguments are passed as literal text.
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Soft Alarm 1", SetupInfoTemp, DataLogSettingsTemp)
            ' High and low are cleared together; one click cannot clear just one side. This form
            ' only raises the flags and never lowers them.
            ControlMain.HighAlarmClearFlg1 = True
            ControlMain.LowAlarmClearFlg1 = True
            ' The panel's zone alarm check reads the clear request from its zone state.
            ControlMain.ClearZoneAlarm(1)
        End If
    End Sub
    ''' <summary>
    ''' Channel 2 reset, same login check, audit text and paired flags with index 2.
    ''' </summary>
    Private Sub AlmResetBtn2_Click(sender As Object, e As EventArgs) Handles AlmResetBtn2.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
    FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
        Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
        Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        If (Menus.ReAuthenticationCkBx = True) Then
            Login1.ShowDialog()
        End If
        If ((Login1.DialogResult = (System.Windows.Forms.DialogResult.OK) And (LoginFlag = True)) Or (Menus.ReAuthenticationCkBx = False)) Then
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Soft Alarm 2", SetupInfoTemp, DataLogSettingsTemp)
            ControlMain.HighAlarmClearFlg2 = True
            ControlMain.LowAlarmClearFlg2 = True
            ControlMain.ClearZoneAlarm(2)
        End If
    End Sub
    ''' <summary>
    ''' Also handles Button2.Click, so that button resets channel 3, with the same login and audit
    ''' steps.
    ''' </summary>
    Private Sub AlmResetBtn3_Click(sender As Object, e As EventArgs) Handles AlmResetBtn3.Click, Button2.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
    FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
        Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
        Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        If (Menus.ReAuthenticationCkBx = True) Then
            Login1.ShowDialog()
        End If
        If ((Login1.DialogResult = (System.Windows.Forms.DialogResult.OK) And (LoginFlag = True)) Or (Menus.ReAuthenticationCkBx = False)) Then
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Soft Alarm 3", SetupInfoTemp, DataLogSettingsTemp)
            ControlMain.HighAlarmClearFlg3 = True
            ControlMain.LowAlarmClearFlg3 = True
            ControlMain.ClearZoneAlarm(3)
        End If
    End Sub
    ''' <summary>
    ''' Channel 4 reset, same steps with index 4.
    ''' </summary>
    Private Sub AlmResetBtn4_Click(sender As Object, e As EventArgs) Handles AlmResetBtn4.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
    FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
        Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
        Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        If (Menus.ReAuthenticationCkBx = True) Then
            Login1.ShowDialog()
        End If
        If ((Login1.DialogResult = (System.Windows.Forms.DialogResult.OK) And (LoginFlag = True)) Or (Menus.ReAuthenticationCkBx = False)) Then
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Soft Alarm 4", SetupInfoTemp, DataLogSettingsTemp)
            ControlMain.HighAlarmClearFlg4 = True
            ControlMain.LowAlarmClearFlg4 = True
            ControlMain.ClearZoneAlarm(4)
        End If
    End Sub
    ''' <summary>
    ''' Channel 5 reset, same steps with index 5.
    ''' </summary>
    Private Sub AlmResetBtn5_Click(sender As Object, e As EventArgs) Handles AlmResetBtn5.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
    FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
        Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
        Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        If (Menus.ReAuthenticationCkBx = True) Then
            Login1.ShowDialog()
        End If
        If ((Login1.DialogResult = (System.Windows.Forms.DialogResult.OK) And (LoginFlag = True)) Or (Menus.ReAuthenticationCkBx = False)) Then
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Soft Alarm 5", SetupInfoTemp, DataLogSettingsTemp)
            ControlMain.HighAlarmClearFlg5 = True
            ControlMain.LowAlarmClearFlg5 = True
            ControlMain.ClearZoneAlarm(5)
        End If
    End Sub
    ''' <summary>
    ''' Channel 6 reset, the last reset handler here. Its audit message and both clear flags use
    ''' index 6.
    ''' </summary>
    Private Sub AlmResetBtn6_Click(sender As Object, e As EventArgs) Handles AlmResetBtn6.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
    FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
        Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
        Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        If (Menus.ReAuthenticationCkBx = True) Then
            Login1.ShowDialog()
        End If
        If ((Login1.DialogResult = (System.Windows.Forms.DialogResult.OK) And (LoginFlag = True)) Or (Menus.ReAuthenticationCkBx = False)) Then
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Soft Alarm 6", SetupInfoTemp, DataLogSettingsTemp)
            ControlMain.HighAlarmClearFlg6 = True
            ControlMain.LowAlarmClearFlg6 = True
            ControlMain.ClearZoneAlarm(6)
        End If
    End Sub

    Private Sub AlmResetBtn7_Click(sender As Object, e As EventArgs) Handles AlmResetBtn7.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
    FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
        Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
        Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        If (Menus.ReAuthenticationCkBx = True) Then
            Login1.ShowDialog()
        End If
        If ((Login1.DialogResult = (System.Windows.Forms.DialogResult.OK) And (LoginFlag = True)) Or (Menus.ReAuthenticationCkBx = False)) Then
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Soft Alarm 7", SetupInfoTemp, DataLogSettingsTemp)
            ControlMain.HighAlarmClearFlg7 = True
            ControlMain.LowAlarmClearFlg7 = True
        End If
    End Sub

    Private Sub AlmResetBtn8_Click(sender As Object, e As EventArgs) Handles AlmResetBtn8.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
    FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
        Me, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog,
        Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        If (Menus.ReAuthenticationCkBx = True) Then
            Login1.ShowDialog()
        End If
        If ((Login1.DialogResult = (System.Windows.Forms.DialogResult.OK) And (LoginFlag = True)) Or (Menus.ReAuthenticationCkBx = False)) Then
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Soft Alarm 8", SetupInfoTemp, DataLogSettingsTemp)
            ControlMain.HighAlarmClearFlg8 = True
            ControlMain.LowAlarmClearFlg8 = True
        End If
    End Sub

    ' The label's text is written by Main.dm's CheckHighAlarm; nothing more happens on a change.
    Private Sub HighAlmLbl1_TextChanged(sender As Object, e As EventArgs) Handles HighAlmLbl1.TextChanged
    End Sub
End Class
