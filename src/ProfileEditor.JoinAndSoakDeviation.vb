Imports System.IO
Imports System.Net.Sockets
Imports AxMBAXPLib
Imports System.Runtime.CompilerServices

Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form
    Implements IProfileEditor

    ''' <summary>
    ''' Stores the chosen third wait condition in the selected step's row, then sets whether the
    ''' third wait-value label and box are shown, based on the channel count and the editor mode.
    ''' </summary>
    Private Sub WaitCondCmboBx3_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles WaitCondCmboBx3.SelectionChangeCommitted
        If IsLoaded Then
            ' Runs before the selection checks, so it runs even when no step or condition is
            ' selected.
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not StepLstBx.SelectedIndex = -1 And Not WaitCondCmboBx3.SelectedIndex = -1 And IsLoaded Then
                Try
                    Dim n As Integer
                    n = StepLstBx.SelectedIndex 'Does this every time in this sub.
                    ' If n is past the last row, the exception is swallowed here and the first
                    ' visibility rule is skipped, but the two later Try blocks still run.
                    TempProfile.Rows(n)("WaitCond3") = WaitCondCmboBx3.SelectedItem
                    ' Rule 1: with any nonzero channel number, only "Wait Analog" shows the value
                    ' field; e.g. channel 5 with "Wait Analog" shows it, and rule 3 then leaves it
                    ' alone because 5 is not below 4.
                    If Not SetupInfoTemp.F4ChannelNumber = 0 Then
                        If WaitCondCmboBx3.SelectedItem = "Wait Analog" Then
                            WaitValueLbl3.Visible = True
                            WaitValueTxBx3.Visible = True
                        Else
                            WaitValueLbl3.Visible = False
                            WaitValueTxBx3.Visible = False
                        End If
                    End If
                Catch
                End Try
                ' Rule 2 applies only offline with channel number 0, where "Above" or "Below" need
                ' a value; online with channel 0, none of the three rules applies and the fields
                ' keep their earlier visibility.
                Try
                    If OffLineEditorFlag = True Then
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            If WaitCondCmboBx3.SelectedItem = "Above" Or WaitCondCmboBx3.SelectedItem = "Below" Then
                                WaitValueLbl3.Visible = True
                                WaitValueTxBx3.Visible = True
                            Else
                                WaitValueLbl3.Visible = False
                                WaitValueTxBx3.Visible = False
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
                ' Rule 3 covers channel numbers below 4 other than 0 and gives the same result as
                ' rule 1; e.g. channel 2 with "Wait Analog" is set visible by both.
                Try
                    If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                        If WaitCondCmboBx3.SelectedItem = "Wait Analog" Then
                            WaitValueLbl3.Visible = True
                            WaitValueTxBx3.Visible = True
                        Else
                            WaitValueLbl3.Visible = False
                            WaitValueTxBx3.Visible = False
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the third-condition handler, applied to WaitCond4 and the fourth wait-value
    ''' label and box.
    ''' </summary>
    Private Sub WaitCondCmboBx4_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles WaitCondCmboBx4.SelectionChangeCommitted
        If IsLoaded Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not StepLstBx.SelectedIndex = -1 And Not WaitCondCmboBx4.SelectedIndex = -1 And IsLoaded Then
                Try
                    Dim n As Integer
                    n = StepLstBx.SelectedIndex 'Does this every time in this sub.
                    TempProfile.Rows(n)("WaitCond4") = WaitCondCmboBx4.SelectedItem
                    If Not SetupInfoTemp.F4ChannelNumber = 0 Then
                        If WaitCondCmboBx4.SelectedItem = "Wait Analog" Then
                            WaitValueLbl4.Visible = True
                            WaitValueTxBx4.Visible = True
                        Else
                            WaitValueLbl4.Visible = False
                            WaitValueTxBx4.Visible = False
                        End If
                    End If
                Catch
                End Try
                Try
                    If OffLineEditorFlag = True Then
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            If WaitCondCmboBx4.SelectedItem = "Above" Or WaitCondCmboBx4.SelectedItem = "Below" Then
                                WaitValueLbl4.Visible = True
                                WaitValueTxBx4.Visible = True
                            Else
                                WaitValueLbl4.Visible = False
                                WaitValueTxBx4.Visible = False
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                        If WaitCondCmboBx4.SelectedItem = "Wait Analog" Then
                            WaitValueLbl4.Visible = True
                            WaitValueTxBx4.Visible = True
                        Else
                            WaitValueLbl4.Visible = False
                            WaitValueTxBx4.Visible = False
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Appends the selected program to both chained lists and saves SetupInfoTemp to the settings
    ''' file.
    ''' </summary>
    Private Sub AddProfileBtn_Click(sender As Object, e As EventArgs) Handles AddProfileBtn.Click
        Try
            If Not IsLoaded Then Return
            If Not ProfileLstBx.SelectedIndex = -1 Then
                ' Caps the chained list at the number of listed programs; the same program may be
                ' added more than once. For example, with 3 programs listed and 3 already chained,
                ' the click is ignored.
                If JoinProfileLstBx.Items.Count < ProfileLstBx.Items.Count Then
                    JoinProfileLstBx.Items.Add(ProfileLstBx.SelectedItem.ToString())
                    ControlMain.JoinedProfiles.Add(ProfileLstBx.SelectedItem.ToString())
                    ' The array is cleared for the save and rebuilt from
                    ' ControlMain.JoinedProfiles afterward, so the write happens without the
                    ' joined entries.
                    SetupInfoTemp.JoinedProfiles = Nothing
                    ' The folder is the Settings folder under the machine-wide common application
                    ' data folder; FileName selects the file within it.
                    Dim ApplicationDirectory As String = IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
                    Dim SetupFile As String = IO.Path.Combine(ApplicationDirectory, FileName)
                    If Not Directory.Exists(ApplicationDirectory) Then
                        Directory.CreateDirectory(ApplicationDirectory)
                    End If
                    File1.SaveXML(SetupFile, SetupInfoTemp, GetType(SetupInfo))
                    SetupInfoTemp.JoinedProfiles = ControlMain.JoinedProfiles.ToArray()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Settings could not be saved: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected chained program from both lists at the same index and saves the
    ''' settings the same way as the add handler; unlike the others, it has no IsLoaded check.
    ''' </summary>
    Private Sub RemoveProfileBtn_Click(sender As Object, e As EventArgs) Handles RemoveProfileBtn.Click
        Try
            If Not JoinProfileLstBx.SelectedIndex = -1 Then
                Dim selectedIndex As Integer = JoinProfileLstBx.SelectedIndex
                JoinProfileLstBx.Items.RemoveAt(selectedIndex)
                ' Uses the list-box index for ControlMain.JoinedProfiles, which holds only while
                ' both lists were built together in the same order.
                ControlMain.JoinedProfiles.RemoveAt(selectedIndex)
                SetupInfoTemp.JoinedProfiles = Nothing
                Dim ApplicationDirectory As String = IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
                Dim SetupFile As String = IO.Path.Combine(ApplicationDirectory, FileName)
                If Not Directory.Exists(ApplicationDirectory) Then
                    Directory.CreateDirectory(ApplicationDirectory)
                End If
                File1.SaveXML(SetupFile, SetupInfoTemp, GetType(SetupInfo))
                SetupInfoTemp.JoinedProfiles = ControlMain.JoinedProfiles.ToArray()
            End If
        Catch ex As Exception
            MessageBox.Show("Settings could not be saved: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the check state into SetupInfoTemp without an IsLoaded check and without saving, so
    ''' changes made in code while the form loads are copied too.
    ''' </summary>
    Private Sub JoinProfileCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles JoinProfileCkBx.CheckedChanged
        SetupInfoTemp.JoinProfileCkBx = JoinProfileCkBx.Checked
    End Sub

    ''' <summary>
    ''' Parses the first guaranteed-soak deviation and stores it in the selected step's row. Because
    ''' it fires on every keystroke, partial text that does not parse brings up the message box.
    ''' </summary>
    Private Sub GSDevTxBx1_TextChanged(sender As Object, e As EventArgs) Handles GSDevTxBx1.TextChanged
        If IsLoaded Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Try
                If Not StepLstBx.SelectedIndex = -1 Then
                    Dim n As Integer
                    n = StepLstBx.SelectedIndex 'Does this every time in this sub.
                    ' Text equal to NoString skips parsing; zero is then stored only if the box is
                    ' also empty. Otherwise "2.5" stores 2.5 and "2.5x" shows the message box and
                    ' keeps the old value.
                    If GSDevTxBx1.Text <> NoString And GSDevTxBx1.Text <> NoString Then
                        Dim TestDouble As Double
                        ' Double.TryParse uses the current culture, so the decimal separator
                        ' follows the machine's regional settings.
                        If Double.TryParse(GSDevTxBx1.Text, TestDouble) Then
                            TempProfile.Rows(n)("GuarSoakDev1") = TestDouble
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf GSDevTxBx1.Text = "" Then
                        TempProfile.Rows(n)("GuarSoakDev1") = 0
                    End If
                End If
            Catch
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Same parsing and storage as the first deviation box, written to GuarSoakDev2.
    ''' </summary>
    Private Sub GSDevTxBx2_TextChanged(sender As Object, e As EventArgs) Handles GSDevTxBx2.TextChanged
        If IsLoaded Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Try
                If Not StepLstBx.SelectedIndex = -1 Then
                    Dim n As Integer
                    n = StepLstBx.SelectedIndex 'Does this every time in this sub.
                    If GSDevTxBx2.Text <> NoString And GSDevTxBx2.Text <> NoString Then
                        Dim TestDouble As Double
                        If Double.TryParse(GSDevTxBx2.Text, TestDouble) Then
                            TempProfile.Rows(n)("GuarSoakDev2") = TestDouble
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf GSDevTxBx2.Text = "" Then
                        TempProfile.Rows(n)("GuarSoakDev2") = 0
                    End If
                End If
            Catch
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Same parsing and storage as the first deviation box, written to GuarSoakDev3.
    ''' </summary>
    Private Sub GSDevTxBx3_TextChanged(sender As Object, e As EventArgs) Handles GSDevTxBx3.TextChanged
        If IsLoaded Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Try
                If Not StepLstBx.SelectedIndex = -1 Then
                    Dim n As Integer
                    n = StepLstBx.SelectedIndex 'Does this every time in this sub.
                    If GSDevTxBx3.Text <> NoString And GSDevTxBx3.Text <> NoString Then
                        Dim TestDouble As Double
                        If Double.TryParse(GSDevTxBx3.Text, TestDouble) Then
                            TempProfile.Rows(n)("GuarSoakDev3") = TestDouble
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf GSDevTxBx3.Text = "" Then
                        TempProfile.Rows(n)("GuarSoakDev3") = 0
                    End If
                End If
            Catch
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Same parsing and storage as the first deviation box, written to GuarSoakDev4.
    ''' </summary>
    Private Sub GSDevTxBx4_TextChanged(sender As Object, e As EventArgs) Handles GSDevTxBx4.TextChanged
        If IsLoaded Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Try
                If Not StepLstBx.SelectedIndex = -1 Then
                    Dim n As Integer
                    n = StepLstBx.SelectedIndex 'Does this every time in this sub.
                    If GSDevTxBx4.Text <> NoString And GSDevTxBx4.Text <> NoString Then
                        Dim TestDouble As Double
                        If Double.TryParse(GSDevTxBx4.Text, TestDouble) Then
                            TempProfile.Rows(n)("GuarSoakDev4") = TestDouble
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf GSDevTxBx4.Text = "" Then
                        TempProfile.Rows(n)("GuarSoakDev4") = 0
                    End If
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Acts only on key presses that reach the form's KeyPress event; it does nothing while
    ''' ProfileBusy is False.
    ''' </summary>
    Private Sub ProfileEditor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If ProfileBusy = True Then
            ' Replaces the typed character with the null character, so the pressed key adds no
            ' character while the editor is busy.
            e.KeyChar = Convert.ToChar(vbNullChar)
        End If
    End Sub

End Class
