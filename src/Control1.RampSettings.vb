Option Explicit On
Imports System
Imports AxMBAXPLib
Partial Public Class Control1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes zone 2's ramp action to the controller when the user picks an item, after an optional
    ''' re-login. It maps the list position to a register value, sends it, then records the change
    ''' against the value captured on DropDown.
    ''' </summary>
    Private Sub RampActionCmboBx2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles RampActionCmboBx2.SelectedIndexChanged
        Try
            If IsLoaded Then
                ' List position 4 leaves the controller untouched and records no audit.
                If RampActionCmboBx2.SelectedIndex <> 4 Then
                    If MainStartup.Menus.ReAuthenticationCkBx = True Then 'Is User Profile set for Re-authentication on "Critical Changes"?
                        Login1.ShowDialog()
                    End If
                    ' VB's And binds tighter than Or, so the write goes ahead when
                    ' re-authentication is off, or when the login dialog returned OK and LoginFlag
                    ' is set.
                    If Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag Or MainStartup.Menus.ReAuthenticationCkBx = False Then
                        ' If no item is selected, SelectedIndex is -1, no Case matches, and
                        ' VarValue stays 0.
                        Dim VarValue As Integer = 0
                        ' Each list position maps to a fixed register value; for example, picking
                        ' the item at position 2 sends 85.
                        Select Case RampActionCmboBx2.SelectedIndex
                            Case 0
                                VarValue = 62
                            Case 1
                                VarValue = 88
                            Case 2
                                VarValue = 85
                            Case 3
                                VarValue = 13
                        End Select
                        ' The target register is RampActionAddr2 plus RuiOffset; a single register
                        ' is set up in slot 0 before its value is filled in.
                        ComPort.PresetSingleRegister(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.RampActionAddr2 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                        ' The value goes into slot 0, register index 0, which is the one register
                        ' configured on the line above.
                        ComPort.set_Register(0, 0, VarValue)
                        ' UpdateOnce sends the prepared write a single time rather than repeating
                        ' it.
                        ComPort.UpdateOnce(0)
                        ' Is the F4 Comm OK?
                        If WaitFor.F4CommOK(ComPort) = True Then

                        Else

                        End If
                        ' Do you want to add an audit trail for this event?
                        If TempValue IsNot RampActionCmboBx2.SelectedItem.ToString And TempValue IsNot "" Then
                            ' The audit gets the captured old text, the newly selected text and a
                            ' description built from zone 2's name.
                            AddAudit.Controller(ControlMain, TempValue, RampActionCmboBx2.SelectedItem.ToString, "Change Ramp Action " & SetupInfoTemp.ZoneName2, SetupInfoTemp, DataLogSettingsTemp)
                        End If
                        Login1.Dispose()
                    Else : MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                        Login1.Dispose()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ramp Action change failed: " & ex.Message)
        End Try
    End Sub

    Private Sub RampActionCmboBx1_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampActionCmboBx1.DropDown
        TempValue = RampActionCmboBx1.SelectedItem
    End Sub
    Private Sub RampActionCmboBx2_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampActionCmboBx2.DropDown
        TempValue = RampActionCmboBx2.SelectedItem
    End Sub

    ''' <summary>
    ''' Zones 1, 3 and 4's ramp action, as RampActionCmboBx2_SelectedIndexChanged does for zone 2, on the user's pick
    ''' only: the poll sets these lists from the registers it read, and a read taken before the write put the old code back.
    ''' </summary>
    Private Sub RampActionCmboBx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles RampActionCmboBx1.SelectionChangeCommitted, RampActionCmboBx3.SelectionChangeCommitted, RampActionCmboBx4.SelectionChangeCommitted
        Dim Zone As Integer = If(sender Is RampActionCmboBx1, 1, If(sender Is RampActionCmboBx3, 3, 4))
        Dim Addr = {ControlMain.RampActionAddr1, ControlMain.RampActionAddr2, ControlMain.RampActionAddr3, ControlMain.RampActionAddr4}(Zone - 1)
        Dim ZoneName = {SetupInfoTemp.ZoneName1, SetupInfoTemp.ZoneName2, SetupInfoTemp.ZoneName3, SetupInfoTemp.ZoneName4}(Zone - 1)
        WriteRampCombo(CType(sender, ComboBox), {62, 88, 85, 13}, Addr, "Change Ramp Action " & ZoneName)
    End Sub

    ''' <summary>
    ''' Ramp scale of zones 1 to 4: Hours writes 39 and Minutes 57 to RampScaleAddrN.
    ''' </summary>
    Private Sub RampScaleCmboBx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles RampScaleCmboBx1.SelectionChangeCommitted, RampScaleCmboBx2.SelectionChangeCommitted, RampScaleCmboBx3.SelectionChangeCommitted, RampScaleCmboBx4.SelectionChangeCommitted
        Dim Zone As Integer = Array.IndexOf({RampScaleCmboBx1, RampScaleCmboBx2, RampScaleCmboBx3, RampScaleCmboBx4}, sender) + 1
        Dim Addr = {ControlMain.RampScaleAddr1, ControlMain.RampScaleAddr2, ControlMain.RampScaleAddr3, ControlMain.RampScaleAddr4}(Zone - 1)
        Dim ZoneName = {SetupInfoTemp.ZoneName1, SetupInfoTemp.ZoneName2, SetupInfoTemp.ZoneName3, SetupInfoTemp.ZoneName4}(Zone - 1)
        WriteRampCombo(CType(sender, ComboBox), {39, 57}, Addr, "Change Ramp Scale " & ZoneName)
    End Sub

    ' The body of RampActionCmboBx2_SelectedIndexChanged for any ramp list: optional re-login, the
    ' code of the chosen item to Addr + RuiOffset, then the audit against the value kept on DropDown.
    Private Sub WriteRampCombo(Box As ComboBox, Codes As Integer(), Addr As Integer, AuditText As String)
        Try
            If IsLoaded And Box.SelectedIndex >= 0 And Box.SelectedIndex < Codes.Length Then
                If MainStartup.Menus.ReAuthenticationCkBx = True Then
                    Login1.ShowDialog()
                End If
                If Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag Or MainStartup.Menus.ReAuthenticationCkBx = False Then
                    ComPort.PresetSingleRegister(0, CShort(SetupInfoTemp.NetworkAddr), Addr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                    ComPort.set_Register(0, 0, Codes(Box.SelectedIndex))
                    ComPort.UpdateOnce(0)
                    WaitFor.F4CommOK(ComPort)
                    If TempValue IsNot Box.SelectedItem.ToString And TempValue IsNot "" Then
                        AddAudit.Controller(ControlMain, TempValue, Box.SelectedItem.ToString, AuditText, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                    Login1.Dispose()
                Else : MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                    Login1.Dispose()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Single setpoint of loop 2, as SingleSPCkBx1_CheckedChanged does for loop 1: channel 0 writes
    ''' 63 (on) or 62 (off), F4 channels 1 to 3 write 1 or 0, to CascadeSingleSPAddr2.
    ''' </summary>
    Private Sub SingleSPCkBx2_CheckedChanged(sender As Object, e As EventArgs) Handles SingleSPCkBx2.CheckedChanged
        Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph,
                 PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Try
            If IsLoaded = False Or SetupInfoTemp Is Nothing Then Exit Sub
            If MainStartup.Menus.ReAuthenticationCkBx = True Then
                Login1.ShowDialog()
            End If
            If ((Login1.DialogResult = System.Windows.Forms.DialogResult.OK And MainStartup.LoginFlag = True)) Or (MainStartup.Menus.ReAuthenticationCkBx = False) Then
                TempValue = (Not SingleSPCkBx2.Checked).ToString
                Dim Value As Integer
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    Value = If(SingleSPCkBx2.Checked, 63, 62)
                ElseIf SetupInfoTemp.F4ChannelNumber < 4 Then
                    Value = If(SingleSPCkBx2.Checked, 1, 0)
                Else
                    Exit Sub
                End If
                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), ControlMain.CascadeSingleSPAddr2 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = Value
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) Then
                    ControlMain.SingleSP2 = SingleSPCkBx2.Checked
                End If
                AddAudit.Controller(ControlMain, TempValue, SingleSPCkBx2.Checked.ToString, "Single Setpoint CheckBox " & SetupInfoTemp.ZoneName2, SetupInfoTemp, DataLogSettingsTemp)
                Login1.Dispose()
            Else
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                RemoveHandler SingleSPCkBx2.CheckedChanged, AddressOf SingleSPCkBx2_CheckedChanged
                SingleSPCkBx2.Checked = Not SingleSPCkBx2.Checked
                AddHandler SingleSPCkBx2.CheckedChanged, AddressOf SingleSPCkBx2_CheckedChanged
                Login1.Dispose()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' TempValue is one shared field, so whichever dropdown opened last sets the old value that the
    ''' next audit will use.
    ''' </summary>
    Private Sub RampActionCmboBx3_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampActionCmboBx3.DropDown
        TempValue = RampActionCmboBx3.SelectedItem
    End Sub
    Private Sub RampActionCmboBx4_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampActionCmboBx4.DropDown
        TempValue = RampActionCmboBx4.SelectedItem
    End Sub

    ''' <summary>
    ''' This captures the current scale before the user changes it, in the same way as the other
    ''' DropDown handlers.
    ''' </summary>
    Private Sub RampScaleCmboBx1_DropDown(ByVal sender As System.Object, ByVal e As EventArgs) Handles RampScaleCmboBx1.DropDown
        TempValue = RampScaleCmboBx1.SelectedItem
    End Sub
    Private Sub RampScaleCmboBx2_DropDown(ByVal sender As System.Object, ByVal e As EventArgs) Handles RampScaleCmboBx2.DropDown
        TempValue = RampScaleCmboBx2.SelectedItem
    End Sub
    Private Sub RampScaleCmboBx3_DropDown(ByVal sender As System.Object, ByVal e As EventArgs) Handles RampScaleCmboBx3.DropDown
        TempValue = RampScaleCmboBx3.SelectedItem
    End Sub
    Private Sub RampScaleCmboBx4_DropDown(ByVal sender As System.Object, ByVal e As EventArgs) Handles RampScaleCmboBx4.DropDown
        TempValue = RampScaleCmboBx4.SelectedItem
    End Sub

    ''' <summary>
    ''' Handles RampRateBtn1 and changes zone 1's ramp rate. It runs an optional re-login, reads a
    ''' number from the on-screen keyboard, writes it as a float, and audits it against the label's
    ''' previous text.
    ''' </summary>
    Private Sub RampRateBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampRateBtn1.Click
        Try
            ' SelectForm.Used receives this form's title, the form itself and all of its shared
            ' objects before any login or input happens.
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If MainStartup.Menus.ReAuthenticationCkBx = True Then 'Is User Profile set for Re-authentication on "Critical Changes"?
                Login1.ShowDialog()
            End If
            If Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag Or MainStartup.Menus.ReAuthenticationCkBx = False Then
                ' The label text is captured before the keyboard opens, so it reflects the value
                ' shown before this edit.
                TempValue = RampRateLbl1.Text
                ' Clearing the display first means an empty display after the dialog closes tells
                ' us the user entered nothing.
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                Dim temp As Single
                Single.TryParse(Keyboard1.Display1.Text, temp)
                ' With no input, only the keyboard is disposed: nothing is written and no audit is
                ' recorded.
                If Keyboard1.Display1.Text = "" Then
                    Keyboard1.Dispose()
                Else
                    Dim value1 As Double = 0
                    If Double.TryParse(Keyboard1.Display1.Text, value1) Then
                        ' A ramp rate is a float across two consecutive registers starting at
                        ' RampRateAddr1; unlike the ramp action, no RuiOffset is added.
                        ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.RampRateAddr1, 2, MainStartup.UpdateRate0)
                        ' The parsed Double is narrowed to Single before writing; for example,
                        ' typing "2.5" sends the float 2.5 across the two registers.
                        ComPort.set_Float(0, 0, CSng(value1))
                        ComPort.UpdateOnce(0)
                    Else : MessageBox.Show("Ramp Rate is not a valid entry")
                    End If
                    ' Is the F4 Comm OK?
                    If WaitFor.F4CommOK(ComPort) = True Then
                    Else
                    End If
                    ' Do you want to add an audit trail for this event?
                    If Double.TryParse(Keyboard1.Display1.Text, value1) AndAlso TempValue <> String.Format("{0:0.00}", value1) AndAlso TempValue <> "" Then
                        ' value1 supplies the new value text; an entry that did not parse is not
                        ' audited.
                        AddAudit.Controller(ControlMain, TempValue, value1.ToString, "Change Ramp Rate " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                    ' On this path the keyboard is disposed here; on the empty-input path it was
                    ' disposed earlier.
                    Keyboard1.Dispose()
                End If
                ' Login1 is disposed on both the accepted and the rejected branch once the attempt
                ' is finished.
                Login1.Dispose()
            Else : MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show("Ramp Rate change failed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the zone 1 ramp-rate button, using RampRateLbl2, RampRateAddr2 and zone 2's
    ''' name.
    ''' </summary>
    Private Sub RampRateBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampRateBtn2.Click
        Try
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If MainStartup.Menus.ReAuthenticationCkBx = True Then 'Is User Profile set for Re-authentication on "Critical Changes"?
                Login1.ShowDialog()
            End If
            If Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag Or MainStartup.Menus.ReAuthenticationCkBx = False Then
                TempValue = RampRateLbl2.Text
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                Dim temp As Single
                Single.TryParse(Keyboard1.Display1.Text, temp)
                If Keyboard1.Display1.Text = "" Then
                    Keyboard1.Dispose()
                Else
                    Dim value1 As Double = 0
                    If Double.TryParse(Keyboard1.Display1.Text, value1) Then
                        ' The write goes to RampRateAddr2 as two registers, with no offset added.
                        ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.RampRateAddr2, 2, MainStartup.UpdateRate0)
                        ComPort.set_Float(0, 0, CSng(value1))
                        ComPort.UpdateOnce(0)
                    Else
                        MessageBox.Show("Ramp Rate is not a valid entry")
                    End If
                    ' Is the F4 Comm OK?
                    If WaitFor.F4CommOK(ComPort) = True Then
                    Else
                    End If
                    ' Do you want to add an audit trail for this event?
                    If Double.TryParse(Keyboard1.Display1.Text, value1) AndAlso TempValue <> String.Format("{0:0.00}", value1) AndAlso TempValue <> "" Then
                        ' The audit description uses ZoneName2, which matches the label and
                        ' address used in this handler.
                        AddAudit.Controller(ControlMain, TempValue, value1.ToString, "Change Ramp Rate " & SetupInfoTemp.ZoneName2, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                    Keyboard1.Dispose()
                End If
                Login1.Dispose()
            Else : MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show("Ramp Rate change failed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the zone 1 ramp-rate button, using RampRateLbl3, RampRateAddr3 and zone 3's
    ''' name.
    ''' </summary>
    Private Sub RampRateBtn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampRateBtn3.Click
        Try
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If MainStartup.Menus.ReAuthenticationCkBx = True Then 'Is User Profile set for Re-authentication on "Critical Changes"?
                Login1.ShowDialog()
            End If
            If Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag Or MainStartup.Menus.ReAuthenticationCkBx = False Then
                TempValue = RampRateLbl3.Text
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                Dim temp As Single
                Single.TryParse(Keyboard1.Display1.Text, temp)
                If Keyboard1.Display1.Text = "" Then
                    Keyboard1.Dispose()
                Else
                    Dim value1 As Double = 0
                    If Double.TryParse(Keyboard1.Display1.Text, value1) Then
                        ' The write goes to RampRateAddr3 as two registers holding one float.
                        ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.RampRateAddr3, 2, MainStartup.UpdateRate0)
                        ComPort.set_Float(0, 0, CSng(value1))
                        ComPort.UpdateOnce(0)
                    Else
                        MessageBox.Show("Ramp Rate is not a valid entry")
                    End If
                    ' Is the F4 Comm OK?
                    If WaitFor.F4CommOK(ComPort) = True Then
                    Else
                    End If
                    ' Do you want to add an audit trail for this event?
                    If Double.TryParse(Keyboard1.Display1.Text, value1) AndAlso TempValue <> String.Format("{0:0.00}", value1) AndAlso TempValue <> "" Then
                        ' The audit for zone 3 pairs RampRateLbl3's previous text with the entered
                        ' value.
                        AddAudit.Controller(ControlMain, TempValue, value1.ToString, "Change Ramp Rate " & SetupInfoTemp.ZoneName3, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                    Keyboard1.Dispose()
                End If
                Login1.Dispose()
            Else : MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show("Ramp Rate change failed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the zone 1 ramp-rate button, using RampRateLbl4, RampRateAddr4 and zone 4's
    ''' name.
    ''' </summary>
    Private Sub RampRateBtn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampRateBtn4.Click
        Try
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Me, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If MainStartup.Menus.ReAuthenticationCkBx = True Then 'Is User Profile set for Re-authentication on "Critical Changes"?
                Login1.ShowDialog()
            End If
            If Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag Or MainStartup.Menus.ReAuthenticationCkBx = False Then
                TempValue = RampRateLbl4.Text
                Keyboard1.Display1.Text = ""
                Keyboard1.ShowDialog()
                Dim temp As Single
                Single.TryParse(Keyboard1.Display1.Text, temp)
                If Keyboard1.Display1.Text = "" Then
                    Keyboard1.Dispose()
                Else
                    Dim value1 As Double = 0
                    If Double.TryParse(Keyboard1.Display1.Text, value1) Then
                        ' The write goes to RampRateAddr4 as two registers holding one float.
                        ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), ControlMain.RampRateAddr4, 2, MainStartup.UpdateRate0)
                        ComPort.set_Float(0, 0, CSng(value1))
                        ComPort.UpdateOnce(0)
                    Else
                        MessageBox.Show("Ramp Rate is not a valid entry")
                    End If
                    ' Is the F4 Comm OK?
                    If WaitFor.F4CommOK(ComPort) = True Then
                    Else
                    End If
                    ' Do you want to add an audit trail for this event?
                    If Double.TryParse(Keyboard1.Display1.Text, value1) AndAlso TempValue <> String.Format("{0:0.00}", value1) AndAlso TempValue <> "" Then
                        ' The audit for zone 4 pairs RampRateLbl4's previous text with the entered
                        ' value.
                        AddAudit.Controller(ControlMain, TempValue, value1.ToString, "Change Ramp Rate " & SetupInfoTemp.ZoneName4, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                    Keyboard1.Dispose()
                End If
                Login1.Dispose()
            Else : MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                Login1.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show("Ramp Rate change failed: " & ex.Message)
        End Try
    End Sub


End Class
