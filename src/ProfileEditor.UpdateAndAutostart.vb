Imports AxMBAXPLib
Imports System.Data
Imports System.Data.OleDb
Imports Profile.Data
Imports Profile.Alarm
Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form
    Implements IProfileEditor

    ''' <summary>
    ''' Names are filtered only when F4ChannelNumber is nonzero and below 10; a zero channel or a
    ''' SetupInfoTemp that is Nothing leaves the text as typed.
    ''' </summary>
    Private Sub ProfileNameTxBx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProfileNameTxBx.TextChanged
        If IsLoaded = True Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Try
                If Not SetupInfoTemp Is Nothing Then
                    If SetupInfoTemp.F4ChannelNumber <> 0 And SetupInfoTemp.F4ChannelNumber < 10 Then
                        ' Removes every character that is not a letter, a digit or a comma, so
                        ' typing "ab-c 1" leaves "abc1", which the next line turns into "ABC1".
                        ProfileNameTxBx.Text = System.Text.RegularExpressions.Regex.Replace(ProfileNameTxBx.Text, "[^,A-Za-z0-9]", "")
                        ProfileNameTxBx.Text = ProfileNameTxBx.Text.ToUpper
                        ' Replacing Text moves the caret, so it is put back at the end to let
                        ' typing continue in order.
                        ProfileNameTxBx.Select(ProfileNameTxBx.Text.Length, 0)
                    End If
                End If
            Catch
            End Try
        End If
    End Sub

    Private Sub ViewProfileBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewProfileBtn.Click
        Try
            If IsLoaded = True Then
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the selected profile to the controller by the send routine that matches
    ''' F4ChannelNumber, writes an audit entry and stamps the profile's send date. Any exception,
    ''' including an empty TempProfile where index becomes -1, ends in the Catch, which shows the
    ''' exception's message.
    ''' </summary>
    Private Sub UpdateProfileBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateProfileBtn.Click
        If IsLoaded = True Then
            Try
                Dim index As Integer
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                index = (TempProfile.Rows.Count - 1)
                ' The last step must be an End step. If it is not, nothing is sent and the
                ' operator gets the message in the Else branch.
                If TempProfile.Rows(index).Item("StepType").ToString = "End" Then
                    If ProfileLstBx.SelectedIndex <> -1 Then
                        ' While the controller reports Running or Paused, a download goes ahead
                        ' only if the selected list entry does not contain the name selected in
                        ' ControlMain.ProfileCmBx, which is taken as the profile now in use.
                        If ControlMain.ProfileStatusValue1.Text = "Running" Or ControlMain.ProfileStatusValue1.Text = "Paused" Then
                            Dim s1 As String
                            s1 = ControlMain.ProfileCmBx.SelectedItem
                            ' Contains is a substring test, so any entry whose text includes the
                            ' running name is refused, not only an exact match.
                            If ProfileLstBx.SelectedItem.ToString.Contains(s1) = False Then
                                ' The selection is saved before sending because the F4 send
                                ' routine receives this form and can change the list selection.
                                ' The F4 branch restores it, so the audit text and the date slot
                                ' below use the profile that was chosen.
                                Dim Sindex As Integer = ProfileLstBx.SelectedIndex
                                EditProfileFlag = True
                                ' F4ChannelNumber 0 uses ProfileValues, 1 to 3 use
                                ' ProfileF4Values, and every other value, including 4 and above,
                                ' uses PMProfileValues.
                                If SetupInfoTemp.F4ChannelNumber = 0 Then
                                    Send.ProfileValues(ControlMain, ComPort, SetupInfoTemp, Me)
                                ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                    Send.ProfileF4Values(ControlMain, ComPort, SetupInfoTemp, Me)
                                    ProfileLstBx.SelectedIndex = Sindex
                                Else
                                    Send.PMProfileValues(ControlMain, ComPort, SetupInfoTemp, Me)
                                End If
                                EditProfileFlag = False
                                ' The audit entry names the profile by its list text, read after
                                ' the send and after any restored selection.
                                AddAudit.Controller(ControlMain, "", "", "Update Controller with Profile: " & ProfileLstBx.SelectedItem.ToString, SetupInfoTemp, DataLogSettingsTemp)
                            Else
                                MessageBox.Show("Cannot update profile since it is currently running, wait until the profile is finished before modifiying it!")
                            End If
                        Else
                            ' When nothing is running or paused, the same send, selection restore
                            ' and audit steps run with no name check.
                            Dim Sindex As Integer = ProfileLstBx.SelectedIndex
                            EditProfileFlag = True
                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                Send.ProfileValues(ControlMain, ComPort, SetupInfoTemp, Me)
                            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                Send.ProfileF4Values(ControlMain, ComPort, SetupInfoTemp, Me)
                                ProfileLstBx.SelectedIndex = Sindex
                            Else
                                Send.PMProfileValues(ControlMain, ComPort, SetupInfoTemp, Me)
                            End If
                            EditProfileFlag = False
                            AddAudit.Controller(ControlMain, "", "", "Update Controller with Profile: " & ProfileLstBx.SelectedItem.ToString, SetupInfoTemp, DataLogSettingsTemp)
                        End If
                        ' The current time is turned into a string and assigned back to a Date
                        ' through VB's implicit conversion before the text for the date slot is
                        ' built.
                        Dim d As Date = Date.Now.ToString
                        Dim day As String
                        ' Despite its name, day holds the time of day in 24-hour form, for example
                        ' 14:07:09.
                        day = d.ToString("HH:mm:ss")

                        Dim month As String
                        month = MonthName(d.Month)

                        ' Builds text of the form "<weekday>, <month name> <day>, <year>,
                        ' HH:mm:ss". The weekday is the English DayOfWeek enum name and the month
                        ' comes from MonthName, so it is the full month name.
                        Dim date1 As String = d.DayOfWeek.ToString & ", " & month & " " & d.Day.ToString & ", " & d.Year.ToString & ", " & day
                        ' Only list positions 0 to 39 have a slot; any other selected index stores
                        ' no date.
                        Select Case ProfileLstBx.SelectedIndex
                            Case 0
                                SetupInfoTemp.ProfileDate1 = date1
                            Case 1
                                SetupInfoTemp.ProfileDate2 = date1
                            Case 2
                                SetupInfoTemp.ProfileDate3 = date1
                            Case 3
                                SetupInfoTemp.ProfileDate4 = date1
                            Case 4
                                SetupInfoTemp.ProfileDate5 = date1
                            Case 5
                                SetupInfoTemp.ProfileDate6 = date1
                            Case 6
                                SetupInfoTemp.ProfileDate7 = date1
                            Case 7
                                SetupInfoTemp.ProfileDate8 = date1
                            Case 8
                                SetupInfoTemp.ProfileDate9 = date1
                            Case 9
                                SetupInfoTemp.ProfileDate10 = date1
                            Case 10
                                SetupInfoTemp.ProfileDate11 = date1
                            Case 11
                                SetupInfoTemp.ProfileDate12 = date1
                            Case 12
                                SetupInfoTemp.ProfileDate13 = date1
                            Case 13
                                SetupInfoTemp.ProfileDate14 = date1
                            Case 14
                                SetupInfoTemp.ProfileDate15 = date1
                            Case 15
                                SetupInfoTemp.ProfileDate16 = date1
                            Case 16
                                SetupInfoTemp.ProfileDate17 = date1
                            Case 17
                                SetupInfoTemp.ProfileDate18 = date1
                            Case 18
                                SetupInfoTemp.ProfileDate19 = date1
                            Case 19
                                SetupInfoTemp.ProfileDate20 = date1
                            Case 20
                                SetupInfoTemp.ProfileDate21 = date1
                            Case 21
                                SetupInfoTemp.ProfileDate22 = date1
                            Case 22
                                SetupInfoTemp.ProfileDate23 = date1
                            Case 23
                                SetupInfoTemp.ProfileDate24 = date1
                            Case 24
                                SetupInfoTemp.ProfileDate25 = date1
                            Case 25
                                SetupInfoTemp.ProfileDate26 = date1
                            Case 26
                                SetupInfoTemp.ProfileDate27 = date1
                            Case 27
                                SetupInfoTemp.ProfileDate28 = date1
                            Case 28
                                SetupInfoTemp.ProfileDate29 = date1
                            Case 29
                                SetupInfoTemp.ProfileDate30 = date1
                            Case 30
                                SetupInfoTemp.ProfileDate31 = date1
                            Case 31
                                SetupInfoTemp.ProfileDate32 = date1
                            Case 32
                                SetupInfoTemp.ProfileDate33 = date1
                            Case 33
                                SetupInfoTemp.ProfileDate34 = date1
                            Case 34
                                SetupInfoTemp.ProfileDate35 = date1
                            Case 35
                                SetupInfoTemp.ProfileDate36 = date1
                            Case 36
                                SetupInfoTemp.ProfileDate37 = date1
                            Case 37
                                SetupInfoTemp.ProfileDate38 = date1
                            Case 38
                                SetupInfoTemp.ProfileDate39 = date1
                            Case 39
                                SetupInfoTemp.ProfileDate40 = date1
                        End Select

                    Else
                        MessageBox.Show("Please Select a Profile, before trying to send it to the Controller!")
                    End If
                Else
                    MessageBox.Show("All profiles must have an END step as the last step in the profile.  Please add an END step as the last step in the profile.  This profile will not be downloaded!")
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Logging is a profile-wide flag kept as "Yes" or "No" on the first row. This handler has no
    ''' IsLoaded guard and no Try, so it also writes when the box is set during loading and needs
    ''' TempProfile to exist.
    ''' </summary>
    Private Sub LogDataCkBx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogDataCkBx.CheckedChanged
        If LogDataCkBx.Checked Then
            TempProfile.Rows(0).Item("LogData") = "Yes"
        Else
            TempProfile.Rows(0).Item("LogData") = "No"
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen month item itself, not its index, in the selected step's AutoStartMONTH
    ''' column.
    ''' </summary>
    Private Sub MonthCmboBx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonthCmboBx.SelectedIndexChanged
        If IsLoaded = True Then
            Dim index As Integer
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    index = StepLstBx.SelectedIndex
                    TempProfile.Rows(index).Item("AutoStartMONTH") = MonthCmboBx.SelectedItem
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only a four-character entry is checked, so partial input such as "20" is ignored quietly
    ''' while typing. A year from 1998 to 2035 is stored in the selected step's row, and 3000 brings
    ''' up the range message.
    ''' </summary>
    Private Sub AutoYearTxBx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoYearTxBx.TextChanged
        If IsLoaded = True Then
            Dim yearInt As Integer
            Dim storedYear As Integer
            Dim index As Integer

            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    index = StepLstBx.SelectedIndex
                    If AutoYearTxBx.Text <> NoString Then
                        If AutoYearTxBx.Text.Length = 4 Then
                            ' Non-numeric text leaves yearInt at 0, so the range message shows
                            ' and nothing is stored.
                            Integer.TryParse(AutoYearTxBx.Text, yearInt)
                            If yearInt < 2036 And yearInt > 1997 Then
                                If Integer.TryParse(AutoYearTxBx.Text, storedYear) Then
                                    TempProfile.Rows(index).Item("AutoStartYEAR") = storedYear
                                Else
                                    MessageBox.Show("Not a valid number")
                                End If
                            Else
                                MessageBox.Show("Not a valid year value, Enter a number between 1998-2035")
                            End If
                        End If
                    End If
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hours must be below 24. Channels 1 to 3 store the hour on the selected step's row, and every
    ''' other channel stores it on row 0. For example, "7" stores 7, while "25" stores nothing and
    ''' shows the range message.
    ''' </summary>
    Private Sub AutoHourTxBx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoHourTxBx.TextChanged
        If IsLoaded = True Then
            Dim hourInt As Integer
            Dim storedHour As Integer
            Dim index As Integer
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    index = StepLstBx.SelectedIndex
                    If AutoHourTxBx.Text <> NoString Then
                        ' Non-numeric text leaves hourInt at 0 and fails the TryParse below,
                        ' which shows the message, with nothing stored.
                        Integer.TryParse(AutoHourTxBx.Text, hourInt)
                        If hourInt < 24 And hourInt >= 0 Then
                            If Integer.TryParse(AutoHourTxBx.Text, storedHour) Then
                                ' Only channels 1 to 3 keep an auto-start time per step; for the
                                ' others the profile-wide value lives on the first row.
                                If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                    TempProfile.Rows(index).Item("AutoStartHR") = storedHour
                                Else
                                    TempProfile.Rows(0).Item("AutoStartHR") = storedHour
                                End If
                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Not a valid hour value, Enter a number between 0-23")
                        End If
                    ElseIf AutoHourTxBx.Text = "" Then
                        TempProfile.Rows(index).Item("AutoStartHR") = 0

                    End If

                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the hour handler with a limit below 60: channels 1 to 3 write the selected
    ''' step's row and all others write row 0. For example, "45" stores 45 and "60" shows the range
    ''' message.
    ''' </summary>
    Private Sub AutoMinuteTxBx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoMinuteTxBx.TextChanged
        If IsLoaded = True Then
            Dim minuteInt As Integer
            Dim storedMinute As Integer
            Dim index As Integer
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    index = StepLstBx.SelectedIndex
                    If AutoMinuteTxBx.Text <> NoString Then
                        ' Non-numeric text leaves minuteInt at 0 and fails the TryParse below,
                        ' which shows the message, with the stored minute unchanged.
                        Integer.TryParse(AutoMinuteTxBx.Text, minuteInt)
                        If minuteInt < 60 And minuteInt >= 0 Then
                            If Integer.TryParse(AutoMinuteTxBx.Text, storedMinute) Then
                                If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                    TempProfile.Rows(index).Item("AutoStartMIN") = storedMinute
                                Else
                                    TempProfile.Rows(0).Item("AutoStartMIN") = storedMinute
                                End If

                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Not a valid minute value, Enter a number between 0-59")
                        End If
                    ElseIf AutoMinuteTxBx.Text = "" Then
                        TempProfile.Rows(index).Item("AutoStartMIN") = 0
                    End If

                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the minute handler for AutoStartSEC: values 0 to 59 go to the selected row for
    ''' channels 1 to 3 and to row 0 otherwise, and "75" shows the range message.
    ''' </summary>
    Private Sub AutoSecondTxBx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoSecondTxBx.TextChanged
        If IsLoaded = True Then
            Dim secondInt As Integer
            Dim int As Integer
            Dim index As Integer
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    index = StepLstBx.SelectedIndex
                    If AutoSecondTxBx.Text <> NoString Then
                        ' Non-numeric text leaves secondInt at 0 and fails the TryParse below,
                        ' which shows the message, with nothing stored.
                        Integer.TryParse(AutoSecondTxBx.Text, secondInt)
                        If secondInt < 60 And secondInt >= 0 Then
                            If Integer.TryParse(AutoSecondTxBx.Text, int) Then
                                If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                    TempProfile.Rows(index).Item("AutoStartSEC") = int
                                Else
                                    TempProfile.Rows(0).Item("AutoStartSEC") = int
                                End If

                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Not a valid second value, Enter a number between 0-59")
                        End If
                    ElseIf AutoSecondTxBx.Text = "" Then
                        TempProfile.Rows(index).Item("AutoStartSEC") = 0
                    End If

                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Switches the auto-start editor between date mode, which is the first item, and weekday mode,
    ''' which is any other item, and stores the chosen item's text in the selected step's AutoStart
    ''' column.
    ''' </summary>
    Private Sub DayDateCmboBx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DayDateCmboBx.SelectedIndexChanged
        If IsLoaded = True Then
            Dim index As Integer
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    ' Item 0 shows month, day and year with their labels and hides the weekday
                    ' picker; every other item does the reverse. The controls are only shown or
                    ' hidden, so values typed in the hidden mode stay in TempProfile.
                    If DayDateCmboBx.SelectedIndex = 0 Then
                        DOWLbl.Visible = False
                        DayOfWeekCmboBx.Visible = False

                        MonthCmboBx.Visible = True
                        AutoDayTxBx.Visible = True
                        AutoYearTxBx.Visible = True

                        MonthLbl.Visible = True
                        YearLbl.Visible = True
                        DayLbl.Visible = True
                    Else
                        DOWLbl.Visible = True
                        DayOfWeekCmboBx.Visible = True

                        MonthCmboBx.Visible = False
                        AutoDayTxBx.Visible = False
                        AutoYearTxBx.Visible = False

                        MonthLbl.Visible = False
                        YearLbl.Visible = False
                        DayLbl.Visible = False
                    End If
                    index = StepLstBx.SelectedIndex
                    ' The mode is saved as the item's display text, so the rows hold whatever text
                    ' the combo box lists.
                    TempProfile.Rows(index).Item("AutoStart") = DayDateCmboBx.SelectedItem.ToString
                End If
            Catch
            End Try
        End If
    End Sub
End Class
