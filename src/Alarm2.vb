Imports AxMBAXPLib

Public Class Alarm2
    ''' <summary>
    ''' Apart from ComPort, nothing in this class assigns these fields. Every handler passes them
    ''' all to SelectForm.Used before it reads SetupInfoTemp, ControlMain or ComPort, so any new
    ''' handler must make that call first.
    ''' </summary>
    Dim ComPort As New AxMbaxp
    Dim ControlMain As Main1
    Dim SetupInfoTemp As SetupInfo
    Public Control As Control1
    ''' <summary>
    ''' Alarm11 goes into the SelectForm.Used argument list; the form passes itself (Me) in the slot
    ''' right after it.
    ''' </summary>
    Dim Alarm11 As Alarm1
    Dim Alarm22 As Alarm2
    Dim Limit As Limit
    Dim SetupGraph As SetupGraph
    Dim Tune As Tune
    Dim DataLogSetup As DataLogSetup
    Dim SoftAlarms As SoftAlarms
    Dim ProfileEditor As ProfileEditor
    Dim ViewData As ViewData
    Dim F4SetupEdit As F4SetupEdit
    Dim SetupEdit As SetupEdit
    Dim FileName As String = ""
    Dim PMSetupEdit As PMSetupEdit
    Dim DataLogSettingsTemp As DataLogSettings
    ''' <summary>
    ''' Holds the setpoint label's text from before the keypad edit, so the audit record can report
    ''' it as the old value.
    ''' </summary>
    Dim TempValue As String = ""
    Dim Variables As Variables
    Dim PidSets As PidSets
    Dim Tolerance As Tolerance
    Dim Analog As Analog
    Dim Database As Database
    Dim ReportSettingsTemp As ReportMgr

    ' Shims keep existing code unchanged
    Private _groupBox5Shim As GroupBoxShim
    Private _groupBox6Shim As GroupBoxShim
    Private _groupBox7Shim As GroupBoxShim
    Private _groupBox8Shim As GroupBoxShim

    ''' <summary>
    ''' Lazily binds tab page 5, its panel and the shared tab control into one shim. The same
    ''' instance is returned on every call, which lets the Load handler hide and then re-show the
    ''' same page.
    ''' </summary>
    Friend ReadOnly Property GroupBox5 As GroupBoxShim
        Get
            If _groupBox5Shim Is Nothing Then
                _groupBox5Shim = New GroupBoxShim(TabPage5, AlarmPanel5, AlarmTabControl)
            End If
            Return _groupBox5Shim
        End Get
    End Property

    Friend ReadOnly Property GroupBox6 As GroupBoxShim
        Get
            If _groupBox6Shim Is Nothing Then
                _groupBox6Shim = New GroupBoxShim(TabPage6, AlarmPanel6, AlarmTabControl)
            End If
            Return _groupBox6Shim
        End Get
    End Property

    Friend ReadOnly Property GroupBox7 As GroupBoxShim
        Get
            If _groupBox7Shim Is Nothing Then
                _groupBox7Shim = New GroupBoxShim(TabPage7, AlarmPanel7, AlarmTabControl)
            End If
            Return _groupBox7Shim
        End Get
    End Property

    Friend ReadOnly Property GroupBox8 As GroupBoxShim
        Get
            If _groupBox8Shim Is Nothing Then
                _groupBox8Shim = New GroupBoxShim(TabPage8, AlarmPanel8, AlarmTabControl)
            End If
            Return _groupBox8Shim
        End Get
    End Property

    ''' <summary>
    ''' The only way back from this screen. It closes the form without writing anything to the
    ''' controller.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Me.Close()
    End Sub

    Private Sub Alarm2_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Any failure here is reported in a message box. If SetupInfoTemp is Nothing, for example,
        ' the tabs already removed stay hidden, the message shows and the form still opens.
        Try
            ' === dark mode ===
            ThemeManager.ApplyTheme(Me)
            ' === dark mode ===

            Dim myCurVersion As Version = Environment.OSVersion.Version
            ' And binds tighter than Or, so this reads (Major 6 And Minor 1) Or DisplayScale.
            ' Windows 7 reports version 6.1, so it skips scaling, and so does any system where
            ' DisplayScale is set. FormScaler runs otherwise.
            If myCurVersion.Major = 6 And myCurVersion.Minor = 1 Or MainStartup.Menus.DisplayScale = True Then
                'WIN 7 and combatible os do not understand how to scale programatically
            Else
                FormScaler.ScaleForm(Me)
            End If

            ' Must run before the SetupInfoTemp reads below, which decide which tabs appear and
            ' what their titles are.
            Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' Hide all group boxes by default
            GroupBox5.Visible = False
            GroupBox6.Visible = False
            GroupBox7.Visible = False
            GroupBox8.Visible = False

            ' Show tabs based on AlarmUsed flags
            If SetupInfoTemp.AlarmUsed5 = True Then
                GroupBox5.Visible = True
            End If
            If SetupInfoTemp.AlarmUsed6 = True Then
                GroupBox6.Visible = True
            End If
            If SetupInfoTemp.AlarmUsed7 = True Then
                GroupBox7.Visible = True
            End If
            If SetupInfoTemp.AlarmUsed8 = True Then
                GroupBox8.Visible = True
            End If

            ' Set group box titles based on alarm text
            If Not String.IsNullOrEmpty(SetupInfoTemp.AlarmText5) Then
                GroupBox5.Text = SetupInfoTemp.AlarmText5
            End If
            If Not String.IsNullOrEmpty(SetupInfoTemp.AlarmText6) Then
                GroupBox6.Text = SetupInfoTemp.AlarmText6
            End If
            If Not String.IsNullOrEmpty(SetupInfoTemp.AlarmText7) Then
                GroupBox7.Text = SetupInfoTemp.AlarmText7
            End If
            If Not String.IsNullOrEmpty(SetupInfoTemp.AlarmText8) Then
                GroupBox8.Text = SetupInfoTemp.AlarmText8
            End If

        Catch ex As Exception
            MessageBox.Show("Alarm screen setup error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Edits the high setpoint of alarm 5. It clears and shows the modal keypad, then writes the
    ''' entered number as a Single to the controller. It waits for the write to finish and records
    ''' an audit entry when it succeeds in time. The other setpoint handlers follow the same steps
    ''' and differ only in label, register, message number and audit text.
    ''' </summary>
    Private Sub HighAlarm1_Click(sender As Object, e As EventArgs) Handles HighAlarm5.Click
        Dim ValueTemp As Single
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' Clearing the keypad display first means an empty display after the dialog closes shows
        ' nothing was entered, which the check below relies on.
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        ' Captured after the keypad closes but before any write, as the old value for the audit
        ' entry.
        TempValue = HighAlarmLabel5.Text
        ' The check below skips the write for empty or unparsable entries.
        If Keyboard1.Display1.Text <> "" AndAlso Single.TryParse(Keyboard1.Display1.Text, ValueTemp) Then
            ' A Single spans two 16-bit registers, hence the count of 2 starting at 1734 in slot
            ' 0. The addresses of alarms 5 to 8 step by 100: high setpoints are 1734, 1834, 1934,
            ' 2034, and lows sit 2 above them, e.g. alarm 7 low = 1734 + 200 + 2 = 1936.
            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1734, 2, MainStartup.UpdateRate0)
            ' Loads the value into slot 0's buffer. Nothing is sent until UpdateOnce queues a
            ' single transmission.
            ComPort.Float(0, 0) = ValueTemp
            ComPort.UpdateOnce(0)
            Dim Count0 As Integer = 0
            ControlMain.CommError = False
            ' A busy-wait with no sleep. It counts loop passes rather than time and ends when the
            ' port is idle, when TimeoutCount is reached, or when a timeout sets CommError.
            While ComPort.IsBusy(0) And Count0 < MainStartup.TimeoutCount And ControlMain.CommError = False
                Count0 += 1
                ' With TimeoutCount of 500, the 500th busy pass sets the shared error flag and
                ' shows the message once. The loop condition then fails because Count0 is no
                ' longer below 500.
                If Count0 = MainStartup.TimeoutCount Then
                    ControlMain.CommError = True
                    ' The numeric prefix is different in every handler of this form (179 to 190),
                    ' so a message shows which write timed out.
                    MessageBox.Show("179-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                End If
            End While
            ' A finish before the limit with the port idle and a zero result counts as success and
            ' clears the shared flag in ControlMain, which other screens also read. Only then is the
            ' change audited, with TempValue as the old value and the entered value as the new value.
            If Count0 < MainStartup.TimeoutCount And Not ComPort.IsBusy(0) And ComPort.GetResult(0) = 0 Then
                ControlMain.CommError = False
                AddAudit.Controller(ControlMain, TempValue, ValueTemp.ToString(), "Change High Alarm Setpoint 5", SetupInfoTemp, DataLogSettingsTemp)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resets alarm 5 by writing a single register, optionally only after a fresh login. Unlike the
    ''' setpoint handlers, the audit entry is written before the controller write, and only when the
    ''' reset goes ahead.
    ''' </summary>
    Private Sub ResetAlarm1_Click(sender As Object, e As EventArgs) Handles ResetAlarm5.Click
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' Re-authentication is a global menu option. When it is off, no login dialog is shown at
        ' all.
        If MainStartup.Menus.ReAuthenticationCkBx = True Then
            Login1.ShowDialog()
        End If
        ' VB's And/Or evaluate every operand, so Login1.DialogResult is read even when no login
        ' was shown. The Or with the unchecked option still lets the reset through in that case.
        ' With the option on, both an OK result and a set LoginFlag are required.
        If (Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True) Or MainStartup.Menus.ReAuthenticationCkBx = False Then
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Alarm 5", SetupInfoTemp, DataLogSettingsTemp)
            ' A single 16-bit register. Reset registers also step by 100 per alarm: 1752, 1852,
            ' 1952, 2052.
            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 1752, MainStartup.UpdateRate0)
            ' Every reset handler writes the same value, 129, and only the register address
            ' differs.
            ComPort.Register(0, 0) = CShort(129)
            ComPort.UpdateOnce(0)
            Dim Count0 As Integer = 0
            ControlMain.CommError = False
            While ComPort.IsBusy(0) And Count0 < MainStartup.TimeoutCount And ControlMain.CommError = False
                Count0 += 1
                If Count0 = MainStartup.TimeoutCount Then
                    ControlMain.CommError = True
                    MessageBox.Show("180-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                End If
            End While
            If Count0 < MainStartup.TimeoutCount And Not ComPort.IsBusy(0) And ComPort.GetResult(0) = 0 Then
                ControlMain.CommError = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the alarm 5 high handler, using the low setpoint label and the register pair
    ''' starting at 1736.
    ''' </summary>
    Private Sub LowAlarm1_Click(sender As Object, e As EventArgs) Handles LowAlarm5.Click
        Dim ValueTemp As Single
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        TempValue = LowAlarmLabel5.Text

        If Keyboard1.Display1.Text <> "" AndAlso Single.TryParse(Keyboard1.Display1.Text, ValueTemp) Then
            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1736, 2, MainStartup.UpdateRate0)
            ComPort.Float(0, 0) = ValueTemp
            ComPort.UpdateOnce(0)
            Dim Count0 As Integer = 0
            ControlMain.CommError = False
            While ComPort.IsBusy(0) And Count0 < MainStartup.TimeoutCount And ControlMain.CommError = False
                Count0 += 1
                If Count0 = MainStartup.TimeoutCount Then
                    ControlMain.CommError = True
                    MessageBox.Show("181-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                End If
            End While
            If Count0 < MainStartup.TimeoutCount And Not ComPort.IsBusy(0) And ComPort.GetResult(0) = 0 Then
                ControlMain.CommError = False
                AddAudit.Controller(ControlMain, TempValue, ValueTemp.ToString(), "Change Low Alarm Setpoint 5", SetupInfoTemp, DataLogSettingsTemp)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Low setpoint of alarm 6: register pair 1836, which is 1736 + 100.
    ''' </summary>
    Private Sub LowAlarm6_Click(sender As Object, e As EventArgs) Handles LowAlarm6.Click
        Dim ValueTemp As Single
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        TempValue = LowAlarmLabel6.Text
        If Keyboard1.Display1.Text <> "" AndAlso Single.TryParse(Keyboard1.Display1.Text, ValueTemp) Then
            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1836, 2, MainStartup.UpdateRate0)
            ComPort.Float(0, 0) = ValueTemp
            ComPort.UpdateOnce(0)
            Dim Count0 As Integer = 0
            ControlMain.CommError = False
            While ComPort.IsBusy(0) And Count0 < MainStartup.TimeoutCount And ControlMain.CommError = False
                Count0 += 1
                If Count0 = MainStartup.TimeoutCount Then
                    ControlMain.CommError = True
                    MessageBox.Show("182-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                End If
            End While
            If Count0 < MainStartup.TimeoutCount And Not ComPort.IsBusy(0) And ComPort.GetResult(0) = 0 Then
                ControlMain.CommError = False
                AddAudit.Controller(ControlMain, TempValue, ValueTemp.ToString(), "Change Low Alarm Setpoint 6", SetupInfoTemp, DataLogSettingsTemp)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Low setpoint of alarm 7: register pair 1936.
    ''' </summary>
    Private Sub LowAlarm7_Click(sender As Object, e As EventArgs) Handles LowAlarm7.Click
        Dim ValueTemp As Single
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        TempValue = LowAlarmLabel7.Text
        If Keyboard1.Display1.Text <> "" AndAlso Single.TryParse(Keyboard1.Display1.Text, ValueTemp) Then
            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1936, 2, MainStartup.UpdateRate0)
            ComPort.Float(0, 0) = ValueTemp
            ComPort.UpdateOnce(0)
            Dim Count0 As Integer = 0
            ControlMain.CommError = False
            While ComPort.IsBusy(0) And Count0 < MainStartup.TimeoutCount And ControlMain.CommError = False
                Count0 += 1
                If Count0 = MainStartup.TimeoutCount Then
                    ControlMain.CommError = True
                    MessageBox.Show("183-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                End If
            End While
            If Count0 < MainStartup.TimeoutCount And Not ComPort.IsBusy(0) And ComPort.GetResult(0) = 0 Then
                ControlMain.CommError = False
                AddAudit.Controller(ControlMain, TempValue, ValueTemp.ToString(), "Change Low Alarm Setpoint 7", SetupInfoTemp, DataLogSettingsTemp)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Low setpoint of alarm 8: register pair 2036.
    ''' </summary>
    Private Sub LowAlarm8_Click(sender As Object, e As EventArgs) Handles LowAlarm8.Click
        Dim ValueTemp As Single
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        TempValue = LowAlarmLabel8.Text
        If Keyboard1.Display1.Text <> "" AndAlso Single.TryParse(Keyboard1.Display1.Text, ValueTemp) Then
            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 2036, 2, MainStartup.UpdateRate0)
            ComPort.Float(0, 0) = ValueTemp
            ComPort.UpdateOnce(0)
            Dim Count0 As Integer = 0
            ControlMain.CommError = False
            While ComPort.IsBusy(0) And Count0 < MainStartup.TimeoutCount And ControlMain.CommError = False
                Count0 += 1
                If Count0 = MainStartup.TimeoutCount Then
                    ControlMain.CommError = True
                    MessageBox.Show("184-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                End If
            End While
            If Count0 < MainStartup.TimeoutCount And Not ComPort.IsBusy(0) And ComPort.GetResult(0) = 0 Then
                ControlMain.CommError = False
                AddAudit.Controller(ControlMain, TempValue, ValueTemp.ToString(), "Change Low Alarm Setpoint 8", SetupInfoTemp, DataLogSettingsTemp)
            End If
        End If

    End Sub

    ''' <summary>
    ''' High setpoint of alarm 6: register pair 1834.
    ''' </summary>
    Private Sub HighAlarm6_Click(sender As Object, e As EventArgs) Handles HighAlarm6.Click
        Dim ValueTemp As Single
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        TempValue = HighAlarmLabel6.Text
        If Keyboard1.Display1.Text <> "" AndAlso Single.TryParse(Keyboard1.Display1.Text, ValueTemp) Then
            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1834, 2, MainStartup.UpdateRate0)
            ComPort.Float(0, 0) = ValueTemp
            ComPort.UpdateOnce(0)
            Dim Count0 As Integer = 0
            ControlMain.CommError = False
            While ComPort.IsBusy(0) And Count0 < MainStartup.TimeoutCount And ControlMain.CommError = False
                Count0 += 1
                If Count0 = MainStartup.TimeoutCount Then
                    ControlMain.CommError = True
                    MessageBox.Show("185-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                End If
            End While
            If Count0 < MainStartup.TimeoutCount And Not ComPort.IsBusy(0) And ComPort.GetResult(0) = 0 Then
                ControlMain.CommError = False
                AddAudit.Controller(ControlMain, TempValue, ValueTemp.ToString(), "Change High Alarm Setpoint 6", SetupInfoTemp, DataLogSettingsTemp)
            End If
        End If

    End Sub

    ''' <summary>
    ''' High setpoint of alarm 7: register pair 1934.
    ''' </summary>
    Private Sub HighAlarm7_Click(sender As Object, e As EventArgs) Handles HighAlarm7.Click
        Dim ValueTemp As Single
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        TempValue = HighAlarmLabel7.Text
        If Keyboard1.Display1.Text <> "" AndAlso Single.TryParse(Keyboard1.Display1.Text, ValueTemp) Then
            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1934, 2, MainStartup.UpdateRate0)
            ComPort.Float(0, 0) = ValueTemp
            ComPort.UpdateOnce(0)
            Dim Count0 As Integer = 0
            ControlMain.CommError = False
            While ComPort.IsBusy(0) And Count0 < MainStartup.TimeoutCount And ControlMain.CommError = False
                Count0 += 1
                If Count0 = MainStartup.TimeoutCount Then
                    ControlMain.CommError = True
                    MessageBox.Show("186-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                End If
            End While
            If Count0 < MainStartup.TimeoutCount And Not ComPort.IsBusy(0) And ComPort.GetResult(0) = 0 Then
                ControlMain.CommError = False
                AddAudit.Controller(ControlMain, TempValue, ValueTemp.ToString(), "Change High Alarm Setpoint 7", SetupInfoTemp, DataLogSettingsTemp)
            End If
        End If

    End Sub

    ''' <summary>
    ''' High setpoint of alarm 8: register pair 2034.
    ''' </summary>
    Private Sub HighAlarm8_Click(sender As Object, e As EventArgs) Handles HighAlarm8.Click
        Dim ValueTemp As Single
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        TempValue = HighAlarmLabel8.Text
        If Keyboard1.Display1.Text <> "" AndAlso Single.TryParse(Keyboard1.Display1.Text, ValueTemp) Then
            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 2034, 2, MainStartup.UpdateRate0)
            ComPort.Float(0, 0) = ValueTemp
            ComPort.UpdateOnce(0)
            Dim Count0 As Integer = 0
            ControlMain.CommError = False
            While ComPort.IsBusy(0) And Count0 < MainStartup.TimeoutCount And ControlMain.CommError = False
                Count0 += 1
                If Count0 = MainStartup.TimeoutCount Then
                    ControlMain.CommError = True
                    MessageBox.Show("187-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                End If
            End While
            If Count0 < MainStartup.TimeoutCount And Not ComPort.IsBusy(0) And ComPort.GetResult(0) = 0 Then
                ControlMain.CommError = False
                AddAudit.Controller(ControlMain, TempValue, ValueTemp.ToString(), "Change High Alarm Setpoint 8", SetupInfoTemp, DataLogSettingsTemp)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same steps as the alarm 5 reset, using register 1852 and message 188.
    ''' </summary>
    Private Sub ResetAlarm6_Click(sender As Object, e As EventArgs) Handles ResetAlarm6.Click
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If MainStartup.Menus.ReAuthenticationCkBx = True Then
            Login1.ShowDialog()
        End If

        If (Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True) Or MainStartup.Menus.ReAuthenticationCkBx = False Then
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Alarm 6", SetupInfoTemp, DataLogSettingsTemp)
            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 1852, MainStartup.UpdateRate0)
            ComPort.Register(0, 0) = CShort(129)
            ComPort.UpdateOnce(0)
            Dim Count0 As Integer = 0
            ControlMain.CommError = False
            While ComPort.IsBusy(0) And Count0 < MainStartup.TimeoutCount And ControlMain.CommError = False
                Count0 += 1
                If Count0 = MainStartup.TimeoutCount Then
                    ControlMain.CommError = True
                    MessageBox.Show("188-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                End If
            End While
            If Count0 < MainStartup.TimeoutCount And Not ComPort.IsBusy(0) And ComPort.GetResult(0) = 0 Then
                ControlMain.CommError = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the alarm 5 reset, using register 1952 and message 189.
    ''' </summary>
    Private Sub ResetAlarm7_Click(sender As Object, e As EventArgs) Handles ResetAlarm7.Click
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If MainStartup.Menus.ReAuthenticationCkBx = True Then
            Login1.ShowDialog()
        End If
        If (Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True) Or MainStartup.Menus.ReAuthenticationCkBx = False Then
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Alarm 7", SetupInfoTemp, DataLogSettingsTemp)
            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 1952, MainStartup.UpdateRate0)
            ComPort.Register(0, 0) = CShort(129)
            ComPort.UpdateOnce(0)
            Dim Count0 As Integer = 0
            ControlMain.CommError = False
            While ComPort.IsBusy(0) And Count0 < MainStartup.TimeoutCount And ControlMain.CommError = False
                Count0 += 1
                If Count0 = MainStartup.TimeoutCount Then
                    ControlMain.CommError = True
                    MessageBox.Show("189-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                End If
            End While
            If Count0 < MainStartup.TimeoutCount And Not ComPort.IsBusy(0) And ComPort.GetResult(0) = 0 Then
                ControlMain.CommError = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the alarm 5 reset, using register 2052 and message 190.
    ''' </summary>
    Private Sub ResetAlarm8_Click(sender As Object, e As EventArgs) Handles ResetAlarm8.Click
        Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Me, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        If MainStartup.Menus.ReAuthenticationCkBx = True Then
            Login1.ShowDialog()
        End If
        If (Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True) Or MainStartup.Menus.ReAuthenticationCkBx = False Then
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Alarm 8", SetupInfoTemp, DataLogSettingsTemp)
            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 2052, MainStartup.UpdateRate0)
            ComPort.Register(0, 0) = CShort(129)
            ComPort.UpdateOnce(0)
            Dim Count0 As Integer = 0
            ControlMain.CommError = False
            While ComPort.IsBusy(0) And Count0 < MainStartup.TimeoutCount And ControlMain.CommError = False
                Count0 += 1
                If Count0 = MainStartup.TimeoutCount Then
                    ControlMain.CommError = True
                    MessageBox.Show("190-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                End If
            End While
            If Count0 < MainStartup.TimeoutCount And Not ComPort.IsBusy(0) And ComPort.GetResult(0) = 0 Then
                ControlMain.CommError = False
            End If
        End If
    End Sub

    ' GroupBoxShim provides backward compatibility when GroupBox is replaced by tabs
    Friend Class GroupBoxShim
        ''' <summary>
        ''' The shim keeps its own page reference, so a page removed from the tab control still
        ''' exists with its child controls. It can be added back later with its state intact.
        ''' </summary>
        Private ReadOnly _tabPage As TabPage
        Private ReadOnly _panel As RoundedPanel
        Private ReadOnly _tabControl As TabControl

        ''' <summary>
        ''' All three references are fixed at construction. The shim never creates or disposes the
        ''' controls it wraps.
        ''' </summary>
        Public Sub New(tabPage As TabPage, panel As RoundedPanel, tabControl As TabControl)
            _tabPage = tabPage
            _panel = panel
            _tabControl = tabControl
        End Sub

        Public ReadOnly Property Panel As RoundedPanel
            Get
                Return _panel
            End Get
        End Property

        ''' <summary>
        ''' Lets a shim be passed where a Control is expected. It yields the rounded panel, not the
        ''' tab page, and a Nothing shim converts to Nothing.
        ''' </summary>
        Public Shared Widening Operator CType(shim As GroupBoxShim) As System.Windows.Forms.Control
            Return If(shim Is Nothing, Nothing, shim._panel)
        End Operator

        ''' <summary>
        ''' Maps visibility to membership in the tab control's page list, because a WinForms
        ''' TabPage's own Visible property does not hide its tab header.
        ''' </summary>
        Public Property Visible As Boolean
            Get
                ' True only while the page is in the tab control, whatever the panel's own Visible
                ' value is.
                Return _tabControl.TabPages.Contains(_tabPage)
            End Get
            Set(value As Boolean)
                If value Then
                    ' The Contains checks make repeated sets harmless: showing twice adds no
                    ' duplicate tab, and hiding twice raises nothing.
                    If Not _tabControl.TabPages.Contains(_tabPage) Then
                        ' Add appends to the end of the strip. Showing alarm 5 again while 6 is
                        ' visible gives the order 6, 5, which is why Load removes every page
                        ' before re-adding them in order.
                        _tabControl.TabPages.Add(_tabPage)
                    End If
                Else
                    If _tabControl.TabPages.Contains(_tabPage) Then
                        ' Removing the selected page moves the selection to another tab. The page
                        ' is only detached, not disposed.
                        _tabControl.TabPages.Remove(_tabPage)
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reads the tab header text, but writes both the header and the panel's title bar so the
        ''' two always match.
        ''' </summary>
        Public Property Text As String
            Get
                Return _tabPage.Text
            End Get
            Set(value As String)
                _tabPage.Text = value
                _panel.TitleText = value
            End Set
        End Property

        ''' <summary>
        ''' Colour and Enabled act on the panel only, so the grey tab page around the panel keeps
        ''' its own colour.
        ''' </summary>
        Public Property BackColor As Color
            Get
                Return _panel.BackColor
            End Get
            Set(value As Color)
                _panel.BackColor = value
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _panel.ForeColor
            End Get
            Set(value As Color)
                _panel.ForeColor = value
            End Set
        End Property

        ''' <summary>
        ''' Disabling the panel also disables the buttons inside it, so the setpoint and reset
        ''' handlers cannot fire for that alarm.
        ''' </summary>
        Public Property Enabled As Boolean
            Get
                Return _panel.Enabled
            End Get
            Set(value As Boolean)
                _panel.Enabled = value
            End Set
        End Property
    End Class
End Class
