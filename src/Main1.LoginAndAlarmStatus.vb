Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Picks the login window's caption from this panel's Name: for example, "ControlMain7" gives
    ''' "Login 7". Only ControlMain1 to ControlMain50 are matched. Any other name leaves the caption
    ''' as it was, and the window is still shown.
    ''' </summary>
    Private Sub LoginMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Select Case Me.Name
            Case "ControlMain1"
                Login1.Text = "Login 1"
            Case "ControlMain2"
                Login1.Text = "Login 2"
            Case "ControlMain3"
                Login1.Text = "Login 3"
            Case "ControlMain4"
                Login1.Text = "Login 4"
            Case "ControlMain5"
                Login1.Text = "Login 5"
            Case "ControlMain6"
                Login1.Text = "Login 6"
            Case "ControlMain7"
                Login1.Text = "Login 7"
            Case "ControlMain8"
                Login1.Text = "Login 8"
            Case "ControlMain9"
                Login1.Text = "Login 9"
            Case "ControlMain10"
                Login1.Text = "Login 10"
            Case "ControlMain11"
                Login1.Text = "Login 11"
            Case "ControlMain12"
                Login1.Text = "Login 12"
            Case "ControlMain13"
                Login1.Text = "Login 13"
            Case "ControlMain14"
                Login1.Text = "Login 14"
            Case "ControlMain15"
                Login1.Text = "Login 15"
            Case "ControlMain16"
                Login1.Text = "Login 16"
            Case "ControlMain17"
                Login1.Text = "Login 17"
            Case "ControlMain18"
                Login1.Text = "Login 18"
            Case "ControlMain19"
                Login1.Text = "Login 19"
            Case "ControlMain20"
                Login1.Text = "Login 20"
            Case "ControlMain21"
                Login1.Text = "Login 21"
            Case "ControlMain22"
                Login1.Text = "Login 22"
            Case "ControlMain23"
                Login1.Text = "Login 23"
            Case "ControlMain24"
                Login1.Text = "Login 24"
            Case "ControlMain25"
                Login1.Text = "Login 25"
            Case "ControlMain26"
                Login1.Text = "Login 26"
            Case "ControlMain27"
                Login1.Text = "Login 27"
            Case "ControlMain28"
                Login1.Text = "Login 28"
            Case "ControlMain29"
                Login1.Text = "Login 29"
            Case "ControlMain30"
                Login1.Text = "Login 30"
            Case "ControlMain31"
                Login1.Text = "Login 31"
            Case "ControlMain32"
                Login1.Text = "Login 32"
            Case "ControlMain33"
                Login1.Text = "Login 33"
            Case "ControlMain34"
                Login1.Text = "Login 34"
            Case "ControlMain35"
                Login1.Text = "Login 35"
            Case "ControlMain36"
                Login1.Text = "Login 36"
            Case "ControlMain37"
                Login1.Text = "Login 37"
            Case "ControlMain38"
                Login1.Text = "Login 38"
            Case "ControlMain39"
                Login1.Text = "Login 39"
            Case "ControlMain40"
                Login1.Text = "Login 40"
            Case "ControlMain41"
                Login1.Text = "Login 41"
            Case "ControlMain42"
                Login1.Text = "Login 42"
            Case "ControlMain43"
                Login1.Text = "Login 43"
            Case "ControlMain44"
                Login1.Text = "Login 44"
            Case "ControlMain45"
                Login1.Text = "Login 45"
            Case "ControlMain46"
                Login1.Text = "Login 46"
            Case "ControlMain47"
                Login1.Text = "Login 47"
            Case "ControlMain48"
                Login1.Text = "Login 48"
            Case "ControlMain49"
                Login1.Text = "Login 49"
            Case "ControlMain50"
                Login1.Text = "Login 50"
        End Select
        ' The caption is set before this call, so the window already has the right title when it
        ' appears.
        Login1.Show()

    End Sub

    ''' <summary>
    ''' Turns the first alarm label's state into a data log note built from SetupInfoTemp.AlarmText1
    ''' with its line feeds removed. For example, with "Zone1", "Low Process" logs "Zone1 Low
    ''' Process Alarm", "Alarm " logs just "Zone1", and "Safe" logs "Zone1 Safe".
    ''' </summary>
    Private Sub AlarmStatus1_TextChanged(sender As Object, e As EventArgs) Handles AlarmStatus1.TextChanged
        ' This runs first on every event, before either Try block, with this panel's name and all
        ' of its objects.
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        ' Each check has its own Try block, so an exception while writing the alarm note is
        ' discarded and the "Safe" check below still runs.
        Try

            ' Only these three states count as an active alarm. They write a note and hide the
            ' batch panel, but only while DataTimer is enabled.
            If AlarmStatus1.Text = "High Process" Or AlarmStatus1.Text = "Low Process" Or AlarmStatus1.Text = "Alarm " Then
                If DataTimer.Enabled = True Then
                    If AlarmStatus1.Text = "Alarm " Then
                        ' Replace removes line feed characters only, so a carriage return in the
                        ' configured text stays in the note.
                        AddUser.Note(SetupInfoTemp.AlarmText1.Replace(vbLf, ""), Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                    Else
                        AddUser.Note(SetupInfoTemp.AlarmText1.Replace(vbLf, "") & " " & AlarmStatus1.Text & " Alarm", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                    End If
                    ' The hide sits inside the DataTimer check, so while logging is stopped an
                    ' alarm leaves the batch panel as it is.
                    Me.BatchGrpBx.Visible = False
                End If
            End If
        Catch
        End Try

        Try

            ' The cleared state logs the alarm text followed by " Safe". Unlike the alarm branch,
            ' it leaves the batch panel's visibility unchanged.
            If AlarmStatus1.Text = "Safe" Then
                If DataTimer.Enabled = True Then
                    If DataTimer.Enabled = True Then
                        AddUser.Note(SetupInfoTemp.AlarmText1.Replace(vbLf, "") & " " & AlarmStatus1.Text, Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                    End If
                End If
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same flow as the first handler but uses the second label and AlarmText2. For
    ''' example, "Pump" with "High Process" logs "Pump High Process Alarm".
    ''' </summary>
    Private Sub AlarmStatus2_TextChanged(sender As Object, e As EventArgs) Handles AlarmStatus2.TextChanged
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        ' This block is caught separately, as in the first handler, so a failure here cannot stop
        ' the "Safe" note below.
        Try

            If AlarmStatus2.Text = "High Process" Or AlarmStatus2.Text = "Low Process" Or AlarmStatus2.Text = "Alarm " Then
                If DataTimer.Enabled = True Then
                    If AlarmStatus2.Text = "Alarm " Then
                        AddUser.Note(SetupInfoTemp.AlarmText2.Replace(vbLf, ""), Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                    Else
                        AddUser.Note(SetupInfoTemp.AlarmText2.Replace(vbLf, "") & " " & AlarmStatus2.Text & " Alarm", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                    End If
                    Me.BatchGrpBx.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            ' A "Safe" state on the second label logs AlarmText2 followed by " Safe", still only
            ' while DataTimer is enabled.
            If AlarmStatus2.Text = "Safe" Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText2.Replace(vbLf, "") & " " & AlarmStatus2.Text, Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Third label handler, using AlarmText3. The "Alarm " state is not among its matched states,
    ''' so that text never writes a note here.
    ''' </summary>
    Private Sub AlarmStatus3_TextChanged(sender As Object, e As EventArgs) Handles AlarmStatus3.TextChanged
        ' Called before anything else, with the same argument list as the other two handlers.
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        Try

            ' Only high or low process states write a note here, and only while DataTimer is
            ' enabled. For example, "Zone3" with "Low Process" logs "Zone3 Low Process Alarm".
            If AlarmStatus3.Text = "High Process" Or AlarmStatus3.Text = "Low Process" Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText3.Replace(vbLf, "") & " " & AlarmStatus3.Text & " Alarm", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
                Me.BatchGrpBx.Visible = False
            End If
        Catch
        End Try

        Try

            ' A "Safe" state writes AlarmText3 followed by " Safe", still gated by DataTimer and
            ' in its own Try block.
            If AlarmStatus3.Text = "Safe" Then
                If DataTimer.Enabled = True Then
                    AddUser.Note(SetupInfoTemp.AlarmText3.Replace(vbLf, "") & " " & AlarmStatus3.Text, Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If
            End If
        Catch
        End Try

    End Sub


End Class
