Imports System.IO

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Maps the selected profile index to its numbered pair of dates, so index 0 uses
    ''' OldProfileDate1 and ProfileDate1, and index 4 uses OldProfileDate5 and ProfileDate5. Any
    ''' index outside 0 to 39, including -1 when nothing is selected, matches no case and the
    ''' function returns the Boolean default, False.
    ''' </summary>
    Private Function CheckProfileChange(fileName As String) As Boolean
        ' This function checks for profile change at any profile step during data logging and appends the last value before the change to the exception file.
        Select Case ProfileCmBx.SelectedIndex
            Case 0
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate1, SetupInfoTemp.ProfileDate1, RunStartTime, SetupInfoTemp, fileName)
            Case 1
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate2, SetupInfoTemp.ProfileDate2, RunStartTime, SetupInfoTemp, fileName)
            Case 2
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate3, SetupInfoTemp.ProfileDate3, RunStartTime, SetupInfoTemp, fileName)
            Case 3
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate4, SetupInfoTemp.ProfileDate4, RunStartTime, SetupInfoTemp, fileName)
            Case 4
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate5, SetupInfoTemp.ProfileDate5, RunStartTime, SetupInfoTemp, fileName)
            Case 5
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate6, SetupInfoTemp.ProfileDate6, RunStartTime, SetupInfoTemp, fileName)
            Case 6
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate7, SetupInfoTemp.ProfileDate7, RunStartTime, SetupInfoTemp, fileName)
            Case 7
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate8, SetupInfoTemp.ProfileDate8, RunStartTime, SetupInfoTemp, fileName)
            Case 8
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate9, SetupInfoTemp.ProfileDate9, RunStartTime, SetupInfoTemp, fileName)
            Case 9
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate10, SetupInfoTemp.ProfileDate10, RunStartTime, SetupInfoTemp, fileName)
            Case 10
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate11, SetupInfoTemp.ProfileDate11, RunStartTime, SetupInfoTemp, fileName)
            Case 11
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate12, SetupInfoTemp.ProfileDate12, RunStartTime, SetupInfoTemp, fileName)
            Case 12
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate13, SetupInfoTemp.ProfileDate13, RunStartTime, SetupInfoTemp, fileName)
            Case 13
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate14, SetupInfoTemp.ProfileDate14, RunStartTime, SetupInfoTemp, fileName)
            Case 14
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate15, SetupInfoTemp.ProfileDate15, RunStartTime, SetupInfoTemp, fileName)
            Case 15
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate16, SetupInfoTemp.ProfileDate16, RunStartTime, SetupInfoTemp, fileName)
            Case 16
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate17, SetupInfoTemp.ProfileDate17, RunStartTime, SetupInfoTemp, fileName)
            Case 17
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate18, SetupInfoTemp.ProfileDate18, RunStartTime, SetupInfoTemp, fileName)
            Case 18
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate19, SetupInfoTemp.ProfileDate19, RunStartTime, SetupInfoTemp, fileName)
            Case 19
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate20, SetupInfoTemp.ProfileDate20, RunStartTime, SetupInfoTemp, fileName)
            Case 20
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate21, SetupInfoTemp.ProfileDate21, RunStartTime, SetupInfoTemp, fileName)
            Case 21
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate22, SetupInfoTemp.ProfileDate22, RunStartTime, SetupInfoTemp, fileName)
            Case 22
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate23, SetupInfoTemp.ProfileDate23, RunStartTime, SetupInfoTemp, fileName)
            Case 23
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate24, SetupInfoTemp.ProfileDate24, RunStartTime, SetupInfoTemp, fileName)
            Case 24
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate25, SetupInfoTemp.ProfileDate25, RunStartTime, SetupInfoTemp, fileName)
            Case 25
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate26, SetupInfoTemp.ProfileDate26, RunStartTime, SetupInfoTemp, fileName)
            Case 26
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate27, SetupInfoTemp.ProfileDate27, RunStartTime, SetupInfoTemp, fileName)
            Case 27
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate28, SetupInfoTemp.ProfileDate28, RunStartTime, SetupInfoTemp, fileName)
            Case 28
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate29, SetupInfoTemp.ProfileDate29, RunStartTime, SetupInfoTemp, fileName)
            Case 29
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate30, SetupInfoTemp.ProfileDate30, RunStartTime, SetupInfoTemp, fileName)
            Case 30
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate31, SetupInfoTemp.ProfileDate31, RunStartTime, SetupInfoTemp, fileName)
            Case 31
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate32, SetupInfoTemp.ProfileDate32, RunStartTime, SetupInfoTemp, fileName)
            Case 32
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate33, SetupInfoTemp.ProfileDate33, RunStartTime, SetupInfoTemp, fileName)
            Case 33
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate34, SetupInfoTemp.ProfileDate34, RunStartTime, SetupInfoTemp, fileName)
            Case 34
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate35, SetupInfoTemp.ProfileDate35, RunStartTime, SetupInfoTemp, fileName)
            Case 35
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate36, SetupInfoTemp.ProfileDate36, RunStartTime, SetupInfoTemp, fileName)
            Case 36
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate37, SetupInfoTemp.ProfileDate37, RunStartTime, SetupInfoTemp, fileName)
            Case 37
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate38, SetupInfoTemp.ProfileDate38, RunStartTime, SetupInfoTemp, fileName)
            Case 38
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate39, SetupInfoTemp.ProfileDate39, RunStartTime, SetupInfoTemp, fileName)
            Case 39
                Return CheckProfile.Change(SetupInfoTemp.OldProfileDate40, SetupInfoTemp.ProfileDate40, RunStartTime, SetupInfoTemp, fileName)
        End Select
    End Function



''STOP____________________________________________________________________________________
Private Sub StopProfileSequence()
    ' Defaults to Yes so that remote stops, and stops with a non-zero MainStartup.StopNumber, go
    ' ahead without the dialog.
    Dim Result As DialogResult = DialogResult.Yes

    If RemoteStopFlag = False And MainStartup.StopNumber = 0 Then
        Result = MessageBox.Show(
            "Are you sure you want to stop the Profile?",
        "Stop Profile",
        MessageBoxButtons.YesNo,
        MessageBoxIcon.Question,
        MessageBoxDefaultButton.Button2)
    Else
        RemoteStopFlag = False
    End If

    ' Check if user wants to continue
    If Result = DialogResult.No Then
        MessageBox.Show("Stop Aborted!")
        Return
    End If

    ' Check if profile is actually running
    Dim ValidStates As String() = {"Running", "Calendar", "Autostart"}
        ' The displayed status must be Running, Calendar or Autostart, unless
        ' MainStartup.StopNumber is non-zero, which bypasses this check.
        If Not ValidStates.Contains(ProfileStatusValue1.Text) And MainStartup.StopNumber = 0 Then
        MessageBox.Show("Profile is not running currently, Stop action aborted")
        Return
    End If

    ' VB's Or does not short-circuit, so HandleAuthentication is always called here, even when
    ' LastRunState is 1 or StopNumber is non-zero makes its result irrelevant.
    If HandleAuthentication() Or (LastRunState = 1) Or MainStartup.StopNumber <> 0 Then
        ExecuteProfileStop()
    End If
End Sub
''' <summary>
''' Records the stop, ends logging and encrypts the log if required, then sends the controller
''' command and updates the display. SendStopCommand sits outside both Try blocks. If the controller
''' does not confirm, its exception reaches the caller, and UpdateUIAfterStop is skipped, so the
''' status label keeps its old text.
''' </summary>
Private Sub ExecuteProfileStop()
    Try
        If ProfileCmBx.SelectedIndex = -1 And LastRunState <> 1 And MainStartup.StopNumber = 0 Then
            MessageBox.Show("No profile selected for stopping")
            Return
        End If


        ' Written before StopNumber is cleared. A stop with nothing selected logs an empty profile
        ' name, because the null-conditional yields Nothing.
        AddAudit.Controller(Me, "NA", "NA", $"Profile {ProfileCmBx.SelectedItem?.ToString.Trim} Stopped", SetupInfoTemp, DataLogSettingsTemp)
        ' Clears the pending stop number so later stops go through the confirmation and status
        ' checks again.
        MainStartup.StopNumber = 0
        Try

            ' Only a run that was actually logging gets the extra audit entry, the final append
            ' and the optional encryption. Otherwise the indicator is just reset to OFF.
            If DataTimer.Enabled Then
                AddAudit.Controller(Me, "", "", "Profile Stopped by User, Data Logging Ended", SetupInfoTemp, DataLogSettingsTemp)
                DataTimer.Enabled = False

                EnableLbl.BackColor = Color.Transparent
                EnableLbl.Text = "OFF"
                EnableLbl.ForeColor = Color.Gray
                DataLogOffPxBx.Visible = True
                DataLogPxBx.Visible = False
                ' Appends the last data through AppendData before the file is encrypted, so that
                ' data is part of the encrypted output.
                AppendData.Write(Me, SetupInfoTemp, ViewData, DataLogSetup, DataLogSettingsTemp)
                Dim NumberOfRows As Integer = SQLDataTable.Rows.Count
                If DataLogSettingsTemp.EncryptCkBx = True Then
                    Dim AuditPass = MainStartup.AuditPassword
                    Dim UserName As String = ""
                    ' Builds the temporary copy's path from the log file's name. For example, a
                    ' DataLogFile of C:\Logs\run1.csv gives <Temp>\DataLogTemp\run1.csv.
                    Dim DirTemp As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp") + "\" + System.IO.Path.GetFileName(DataLogFile)
                    strFileToEncrypt = DirTemp
                    Dim Counter = 0
                    Do Until strFileToEncrypt.IndexOf("\"c, Counter) = -1
                        Counter = strFileToEncrypt.IndexOf("\"c, Counter) + 1
                    Loop
                    UserName = DataLogFile
                    strFileToDecrypt = UserName
                    Dim cryptKey As Byte()
                    Dim iv As Byte()
                    ' Create secret key and initialization vector from the audit password.
                    ' This ensures they match when the file is generated and when it is decrypted.
                    cryptKey = Key.CreateKey(AuditPass)
                    ' Key and IV come from the same audit password by the same two calls, so
                    ' decrypting later needs the audit password to still be the same.
                    iv = IVector.CreateIV(AuditPass)
                    ' Encrypts the temporary copy into the DataLogFile path given as the
                    ' destination argument.
                    Security.EncryptOrDecryptFile(strFileToEncrypt, UserName, cryptKey, iv, Security.CryptoAction.ActionEncrypt, Me, True)
                End If
            Else
                EnableLbl.BackColor = Color.Transparent
                EnableLbl.Text = "OFF"
                EnableLbl.ForeColor = Color.Gray
                DataLogOffPxBx.Visible = True
                DataLogPxBx.Visible = False
            End If
         Catch logEx As Exception
            MessageBox.Show("Error ending data logging: " & logEx.Message)
        End Try
    Catch ex As Exception
        ' Only a failure outside the inner Try produces this message. The controller stop is still
        ' sent afterwards.
        MessageBox.Show("Error stopping profile: " & ex.Message)
        ' Continue with controller stop even if other parts fail
    End Try
    ' Send stop command to Controller
    SendStopCommand()

    ' Update UI after successful stop command
    UpdateUIAfterStop()
End Sub

Private Sub SendStopCommand()
    ' Chooses the register and value by controller channel type. Channel 0 uses Address.PDim, 1 to
    ' 3 use F4TerminateAddr with value 1, 9 to 11 use ControlBlock1 offset by RuiOffset, and 20
    ' writes 2 to MCRCReg. For any other channel number no register is set up here, but UpdateOnce
    ' and the communication check still run.
    Select Case SetupInfoTemp.F4ChannelNumber
        Case 0
            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Address.PDim, 1000)  'send the number of the segment to terminate at
            ComPort.Register(0, 0) = 148   'send the Stop command to the controller
        Case 1 To 3
            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Address.F4TerminateAddr, MainStartup.UpdateRate0)
            ComPort.Register(0, 0) = 1
            StopStartFlag = True
        Case 9 To 11
            ' RuiOffset shifts the control block address, so controllers on different channels
            ' write to their own block. With a RuiOffset of 0, this is ControlBlock1 itself.
            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Address.ControlBlock1 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
            ComPort.Register(0, 0) = 148  'Terminates Setpoint Program
        Case 20
            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Address.MCRCReg, MainStartup.UpdateRate0)
            ComPort.Register(0, 0) = 2
    End Select

    ' Pushes the prepared slot 0 write to the controller once, rather than on a continuous update
    ' cycle.
    ComPort.UpdateOnce(0)

    ' Fails only when WaitFor.F4CommOK reports a failure. The thrown exception stops the caller
    ' before any UI change.
    If Not WaitFor.F4CommOK(ComPort) Then
        MessageBox.Show("Profile Stop Error, try again")
        Throw New Exception("Controller communication failed during stop")
    End If
End Sub

Private Sub UpdateUIAfterStop()
    ProfileStatusValue1.BackColor = Color.White
    ProfileStatusValue1.Text = "Terminated"
    ' Assumes the grid has at least one row and a StepTime column. Otherwise this indexing throws,
    ' and the remaining UI updates do not run.
    MainStartup.DataGridView1.Rows(0).Cells("StepTime").Value = "00:00:00"

    If GraphStatLbl.Text = "Paused" Then
    End If

    ' Only a trend run that is not a batch run returns to live trending.
    If SetupInfoTemp.TrendRunFlag And Not SetupInfoTemp.BatchRunFlag Then
        EnableTrendingMode()
    End If

    DisableSetpointSeries()
    ' Runs last, after the trending switch, so the logging indicator reflects the final state.
    HandleDataLoggingAfterStop()
End Sub

''' <summary>
''' Hides the run start and stop time labels, re-enables the chart timer, swaps the Stop button for
''' Resume, and shows a lime Trending status.
''' </summary>
Private Sub EnableTrendingMode()
    StopTimeValue.Visible = False
    StartTimeValue.Visible = False
    TrendStartLbl.Visible = False
    TrendStopLbl.Visible = False
    ' Set alongside the chart timer being re-enabled, so both are in place when trending resumes.
    GraphStopFlag = True
    ChartTimer.Enabled = True
    StopTrendButton.Visible = False
    ResumeButton.Visible = True
    GraphStatLbl.Text = "Trending"
    GraphStatLbl.BackColor = Color.Lime
End Sub

Private Sub DisableSetpointSeries()
    If CurrentSetpoint1.Visible Then
    End If

    If CurrentSetpoint2.Visible Then
    End If
End Sub

Private Sub HandleDataLoggingAfterStop()
    If DataTimer.Enabled Then
        AddUser.Note($"Profile:{ProfileCmBx.SelectedItem} Stopped by User Profile Terminated {MainStartup.UserName}", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
    End If

    ' Logging tied to the profile, or an indicator still showing Autostart, is switched off along
    ' with the profile. Otherwise the timer and indicator keep their current state.
    If DataLogSettingsTemp.DataLogProfCkBx = True Or EnableLbl.Text = "Autostart" Then
        EnableLbl.Text = "OFF"
        EnableLbl.ForeColor = Color.Gray
        EnableLbl.BackColor = Color.Transparent
        DataLogOffPxBx.Visible = True
        DataLogPxBx.Visible = False
        DataTimer.Enabled = False

    End If

End Sub

' Property for profile folder path

''' <summary>
''' Rebuilt on every read from the shared application data folder. On a typical Windows install this
''' gives C:\ProgramData\ProcessView\ProcessData.db.
''' </summary>
Private ReadOnly Property DATABASE_PATH As String
    Get
        Return Path.Combine(System.Environment.GetFolderPath(
                        System.Environment.SpecialFolder.CommonApplicationData),
                        "ProcessView",
                        "ProcessData.db")
    End Get
End Property

''' <summary>
''' Calls the base first so handle-created handling runs before setup. Communication setup repeats
''' whenever the handle is created, but the chart and its annotations are built only while
''' ChartManager is Nothing.
''' </summary>
Protected Overrides Sub OnHandleCreated(e As EventArgs)
    MyBase.OnHandleCreated(e)
    InitializeChartAndCommunication()
    If ChartManager Is Nothing Then
        InitializeChartDirectorChart()
        InitializeAnnotations()
    End If
End Sub
End Class
