Imports System.Threading
Imports Profile.Data
Imports Profile.Utility.CommPFC
Imports System.Security.Cryptography
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Math

#Disable Warning BC42353, BC42105, BC42106

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Logs the status text of alarm 4. "High Process" or "Low Process" adds a note made of
    ''' AlarmText4 with line feeds removed, the status and the word "Alarm": for example "Oven"
    ''' &amp; vbLf with "High Process" gives "Oven High Process Alarm", while "Safe" gives "Oven
    ''' Safe". Any other text is ignored.
    ''' </summary>
    Private Sub AlarmStatus4_TextChanged(sender As Object, e As EventArgs) Handles AlarmStatus4.TextChanged
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Try

            ' The batch panel is hidden whether or not recording is on, which is why this step
            ' sits outside the DataTimer check.
            If (AlarmStatus4.Text = "High Process" Or AlarmStatus4.Text = "Low Process") Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText4.Replace(vbLf, "") & " " & AlarmStatus4.Text & " " & "Alarm", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
                BatchGrpBx.Visible = False
            End If
        Catch
        End Try
        ' Kept in its own Try so an error in the alarm branch, for example from an unset
        ' SetupInfoTemp, does not stop this check from running; both Catch blocks drop the error
        ' so a status change never raises out of the handler.
        Try
            If AlarmStatus4.Text = "Safe" Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText4.Replace(vbLf, "") & " " & AlarmStatus4.Text, Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as alarm 4, using AlarmStatus5 and AlarmText5.
    ''' </summary>
    Private Sub AlarmStatus5_TextChanged(sender As Object, e As EventArgs) Handles AlarmStatus5.TextChanged
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Try
            If (AlarmStatus5.Text = "High Process" Or AlarmStatus5.Text = "Low Process") Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText5.Replace(vbLf, "") & " " & AlarmStatus5.Text & " " & "Alarm", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
                BatchGrpBx.Visible = False
            End If
        Catch
        End Try
        Try
            If AlarmStatus5.Text = "Safe" Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText5.Replace(vbLf, "") & " " & AlarmStatus5.Text, Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as alarm 4, using AlarmStatus6 and AlarmText6.
    ''' </summary>
    Private Sub AlarmStatus6_TextChanged(sender As Object, e As EventArgs) Handles AlarmStatus6.TextChanged
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Try
            If (AlarmStatus6.Text = "High Process" Or AlarmStatus6.Text = "Low Process") Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText6.Replace(vbLf, "") & " " & AlarmStatus6.Text & " " & "Alarm", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
                BatchGrpBx.Visible = False
            End If
        Catch
        End Try
        Try
            If AlarmStatus6.Text = "Safe" Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText6.Replace(vbLf, "") & " " & AlarmStatus6.Text, Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as alarm 4, using AlarmStatus7 and AlarmText7.
    ''' </summary>
    Private Sub AlarmStatus7_TextChanged(sender As Object, e As EventArgs) Handles AlarmStatus7.TextChanged
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Try

            If (AlarmStatus7.Text = "High Process" Or AlarmStatus7.Text = "Low Process") Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText7.Replace(vbLf, "") & " " & AlarmStatus7.Text & " " & "Alarm", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
                BatchGrpBx.Visible = False
            End If
        Catch
        End Try
        Try
            If AlarmStatus7.Text = "Safe" Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText7.Replace(vbLf, "") & " " & AlarmStatus7.Text, Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as alarm 4, using AlarmStatus8 and AlarmText8.
    ''' </summary>
    Private Sub AlarmStatus8_TextChanged(sender As Object, e As EventArgs) Handles AlarmStatus8.TextChanged
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Try
            If (AlarmStatus8.Text = "High Process" Or AlarmStatus8.Text = "Low Process") Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText8.Replace(vbLf, "") & " " & AlarmStatus8.Text & " " & "Alarm", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
                BatchGrpBx.Visible = False
            End If
        Catch
        End Try
        Try
            If AlarmStatus8.Text = "Safe" Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText8.Replace(vbLf, "") & " " & AlarmStatus8.Text, Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Limit 1 logs "High Limit" or "Low Limit" with LimitName1 and "Alarm", and logs "Safe"
    ''' without the word "Alarm". Unlike the process alarms, a limit trip leaves the batch panel
    ''' visible.
    ''' </summary>
    Private Sub LimitStatus1_TextChanged(sender As Object, e As EventArgs) Handles LimitStatus1.TextChanged
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Try
            If (LimitStatus1.Text = "High Limit" Or LimitStatus1.Text = "Low Limit") Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.LimitName1.Replace(vbLf, "") & " " & LimitStatus1.Text & " " & "Alarm", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
            End If
        Catch
        End Try
        Try
            If LimitStatus1.Text = "Safe" Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.LimitName1.Replace(vbLf, "") & " " & LimitStatus1.Text, Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as limit 1, using LimitStatus2 and LimitName2.
    ''' </summary>
    Private Sub LimitStatus2_TextChanged(sender As Object, e As EventArgs) Handles LimitStatus2.TextChanged
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Try
            If (LimitStatus2.Text = "High Limit" Or LimitStatus2.Text = "Low Limit") Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.LimitName2.Replace(vbLf, "") & " " & LimitStatus2.Text & " " & "Alarm", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
            End If
        Catch
        End Try
        Try
            If LimitStatus2.Text = "Safe" Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.LimitName2.Replace(vbLf, "") & " " & LimitStatus2.Text, Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Polls profile data at most one tick at a time. Monitor.TryEnter returns at once, so a tick
    ''' that fires while the previous read still holds locObj2 is skipped rather than queued, and
    ''' Exit in Finally runs only when the lock was taken.
    ''' </summary>
    Private Sub ArrayTimer_Tick(sender As Object, e As EventArgs) Handles ArrayTimer.Tick
        If System.Threading.Monitor.TryEnter(locObj2) Then
            Try
                If Isloaded Then

                    SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)


                    ' Both sides of And are evaluated, so ComPort.IsConnected is read even when
                    ' CheckCom.Status returns True; the read goes ahead only when Status is False
                    ' and the port is connected.
                    If CheckCom.Status(SetupInfoTemp.ComPortNumber.ToString, Me) = False And ComPort.IsConnected Then
                        If ShowGraphFlag Or ShowGraphFlag2 Or ShowGraphFlag3 Then
                            'stop the serial write every second
                            MainStartup.PauseSerialComPort = True
                            Try
                            ' The channel number picks the read. 0 uses WELVIMEXData. 1 to 3 use F4Data
                            ' with the profile editor, and so does any negative value, since it
                            ' passes both tests. Values above 9 and below 11 (10 for a whole
                            ' number) use PMData. For 4 to 9 or 11 and above no branch matches,
                            ' yet the address step below still runs.
                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                GetF4Profile.WELVIMEXData(Me, ComPort, SetupInfoTemp)
                            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                GetF4Profile.F4Data(Me, ComPort, SetupInfoTemp, ProfileEditor)
                            ElseIf SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 Then
                                GetF4Profile.PMData(Me, ComPort, SetupInfoTemp)
                            End If
                            ' Runs after every branch, including when none matched, passing 0 as
                            ' its last argument, and before the serial writes are resumed.
                            ChangeMain.Address(ComPort, Me, SetupInfoTemp, 0)

                            Finally
                            'start the serial write every second
                            MainStartup.PauseSerialComPort = False
                            End Try
                        End If

                    End If
                End If
            Catch ex As Exception

            Finally
                ' Releases the lock taken by TryEnter even when a read throws; the exception
                ' itself is swallowed by the empty Catch.
                System.Threading.Monitor.Exit(locObj2)
            End Try
        End If
    End Sub

End Class
#Enable Warning BC42353, BC42105, BC42106
