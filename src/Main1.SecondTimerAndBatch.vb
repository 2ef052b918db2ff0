Imports System.IO
Imports System.IO.Ports
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports ChartDirector
Imports System.Threading

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Polls the controller once a second and pushes the results to this panel's labels and toggles
    ''' and to row WELVIMEXRowNumber of MainStartup.DataGridView1. The outer empty Catch discards any
    ''' exception raised outside the inner handler, including from the port check.
    ''' </summary>
    Private Sub SecondTimer_Tick(sender As Object, e As EventArgs) Handles SecondTimer.Tick
        Try

            If (Monitor.TryEnter(locObj)) Then '<<===== this Locks the resource
                Try
                    ' Polling happens only when CheckCom.Status returns False and the port reports
                    ' connected. The plain And evaluates both sides every time.
                    If CheckCom.Status(SetupInfoTemp.ComPortNumber.ToString, Me) = False And ComPort.IsConnected Then


                        Try

                            If Isloaded Then

                                Dim secRemaining As Integer = 0
                                Dim minRemaining As Integer = 0
                                Dim hrRemaining As Integer = 0
                                Dim tempSecRemain As String = "00"
                                Dim tempMinRemain As String = "00"
                                Dim tempHrRemain As String = "00"


                                ' Queues a read of 6 holding registers from StepTimeSecAddr on the
                                ' device at NetworkAddr into slot 0. UpdateOnce then starts it,
                                ' and the empty loop spins on the UI thread until slot 0 is no
                                ' longer busy. Register values are only read after that loop ends.
                                ComPort.ReadHoldingRegisters(Int16.Parse("0"), Int16.Parse(SetupInfoTemp.NetworkAddr), StepTimeSecAddr, Int16.Parse("6"), Int16.Parse("25"))
                                ComPort.UpdateOnce(0)
                                Do While ComPort.IsBusy(0)

                                Loop

                                ' Only every other register is used: offset 0 holds seconds, 2
                                ' minutes and 4 hours. The string result is converted back to
                                ' Integer implicitly.
                                secRemaining = ComPort.get_Register(0, 0).ToString()
                                minRemaining = ComPort.get_Register(0, 2).ToString()
                                hrRemaining = ComPort.get_Register(0, 4).ToString()

                                ' D2 pads to at least two digits. For example, 1 h 5 min 9 s
                                ' becomes "01:05:09", while a value of 100 or more prints all its
                                ' digits.
                                tempSecRemain = secRemaining.ToString("D2")
                                tempMinRemain = minRemaining.ToString("D2")
                                tempHrRemain = hrRemaining.ToString("D2")

                                StepTimeRemainLbl.Text = tempHrRemain & ":" & tempMinRemain & ":" & tempSecRemain

                                Try


                                    ' The empty Catch means a missing row or column leaves the
                                    ' grid unchanged. The label above is still updated.
                                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("StepTime").Value = tempHrRemain & ":" & tempMinRemain & ":" & tempSecRemain
                                Catch

                                End Try

                                ' Reads the 12-register block from StepNumberAddr into the same
                                ' slot 0, overwriting the time values read above. The same
                                ' busy-wait loop follows.
                                ComPort.ReadHoldingRegisters(Int16.Parse("0"), Int16.Parse(SetupInfoTemp.NetworkAddr), StepNumberAddr, Int16.Parse("12"), Int16.Parse("25"))
                                ComPort.UpdateOnce(0)
                                Do While ComPort.IsBusy(0)

                                Loop


                                ' Maps the step-type code at offset 2 to a name shown in both the
                                ' label and the grid's CurrentStep cell. Any code not listed shows
                                ' "Unknown".
                                Select Case ComPort.get_Register(0, 2)

                                    Case 87
                                        StepTypeValue1.Text = "Soak"
                                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("CurrentStep").Value = "Soak"
                                    Case 1928
                                        StepTypeValue1.Text = "Ramp Time"
                                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("CurrentStep").Value = "Ramp Time"
                                    Case 81
                                        StepTypeValue1.Text = "Ramp Rate"
                                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("CurrentStep").Value = "Ramp Rate"
                                    Case 1542
                                        StepTypeValue1.Text = "Wait For"
                                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("CurrentStep").Value = "Wait For"
                                    Case 1927
                                        StepTypeValue1.Text = "Inst Change"
                                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("CurrentStep").Value = "Inst Change"
                                    Case 27
                                        StepTypeValue1.Text = "End"
                                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("CurrentStep").Value = "End"
                                    Case Else
                                        StepTypeValue1.Text = "Unknown"
                                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("CurrentStep").Value = "Unknown"
                                End Select
                                ' The step number comes from offset 0 of this second block. The
                                ' grid is given the label's text, so both always show the same
                                ' value.
                                StepNumber.Text = ComPort.get_Register(0, 0)
                                MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("StepNumber").Value = StepNumber.Text

                                ' The four event outputs sit at offsets 4, 6, 8 and 10. 62 turns a
                                ' toggle off and 63 turns it on. 1557 and any other code leave the
                                ' toggle as it was.
                                Select Case ComPort.get_Register(0, 4)
                                    Case 62
                                        Toggle1.Checked = False
                                    Case 63
                                        Toggle1.Checked = True
                                    Case 1557

                                End Select

                                Select Case ComPort.get_Register(0, 6)
                                    Case 62
                                        Toggle2.Checked = False
                                    Case 63
                                        Toggle2.Checked = True
                                    Case 1557

                                End Select

                                Select Case ComPort.get_Register(0, 8)

                                    Case 62
                                        Toggle3.Checked = False
                                    Case 63
                                        Toggle3.Checked = True
                                    Case 1557

                                End Select


                                Select Case ComPort.get_Register(0, 10)

                                    Case 62
                                        Toggle4.Checked = False
                                    Case 63
                                        Toggle4.Checked = True
                                    Case 1557

                                End Select
                            End If

                            ' Runs whenever the port check passes, even when Isloaded is False.
                            If PleaseWaitFlag Then
                                PleaseWaitFlag = False
                                PleaseWait.Close()
                            End If


                        Catch ex As Exception
                            ' Every exception inside the poll, whether from the port or the grid,
                            ' is shown with the same "Charting Error!" suffix.
                            MessageBox.Show(ex.Message & " Charting Error!")
                        End Try
                    End If
                Finally
                    ' Releases the lock taken by TryEnter so the next tick can poll.
                    Monitor.Exit(locObj)
                End Try
            End If

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Uploads one local file by FTP to the given address, with the port taken from
    ''' the FTP Login settings. It returns True once all bytes are written. On any exception it shows
    ''' the message and returns False.
    ''' </summary>
    Public Function UploadFTPFiles(ftpAddress As String, _
     ftpUser As String, _
     ftpPassword As String, _
     fileToUpload As String, _
     deleteAfterUpload As Boolean) As Boolean

        ' code to upload the file to the FTP server
        ' should return True if upload is successful
        ' otherwise, False

        Try
            ' Make sure the ftp address ends with a "/"
            If Not ftpAddress.EndsWith("/") Then ftpAddress += "/"
            ftpAddress = ftpAddress.Trim.Remove(Len(ftpAddress) - 1)
            ftpAddress = ftpAddress & ":" & MainStartup.Menus.FTPPort & "/"

            ' Only the file name is kept, so the file lands directly under the address path
            ' whatever folder it came from locally. Backslashes in the final URI are turned into
            ' forward slashes.
            Dim fileName = Path.GetFileName(fileToUpload)

            ' get a web-request object and set some 
            ' parameters
            Dim ftpReq As FtpWebRequest = WebRequest.Create( _
               (ftpAddress & fileName).Replace("\", "/"))
            ' KeepAlive False closes the control connection after this one request.
            ftpReq.Credentials = New NetworkCredential(ftpUser, ftpPassword)
            ftpReq.KeepAlive = False
            ftpReq.Method = WebRequestMethods.Ftp.UploadFile
            ' UsePassive False selects active mode, in which the server opens the data connection
            ' back to this machine.
            ftpReq.UsePassive = False
            ' 180000 ms, three minutes, for the request before it times out.
            ftpReq.Timeout = 180000

            ' open a stream for the file being uploaded
            Using ftpStream As Stream = File.OpenRead(fileToUpload)
                ' open a stream for the web-request, and write
                ' the bytes of the file to it
                Using reqStream As Stream = ftpReq.GetRequestStream
                    ' CopyTo streams the file in chunks rather than loading it whole. Closing the
                    ' request stream at the end of the Using ends the data transfer.
                    ftpStream.CopyTo(reqStream)
                End Using
            End Using

            ' Returns True as soon as the request stream closes without an exception. No FTP
            ' response is read here.
            Return True

            ' if an error occurs just return False
        Catch ex As Exception
            ' DefaultDesktopOnly shows the box on the default desktop.
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True, after telling the user, when any batch input marked as required is blank.
    ''' BatchInfo columns are read in groups of four: column b (3, 7, 11, …) holds the "True" flag,
    ''' b-2 the entered value and b-3 the field's name. With 8 columns, only b = 3 and b = 7 are
    ''' checked.
    ''' </summary>
    Private Function CheckBatch() As Boolean

        Dim InputEmpty As Boolean = False
        Dim StrInputEmpty As String = ""

        For b = 3 To BatchInfo.Columns.Count - 1 Step 4

            For c = 0 To BatchInfo.Rows.Count - 1


                ' A flagged row with an empty value stops the inner loop. The outer loop stops
                ' just below, so only the first blank field found is named.
                If BatchInfo.Rows(c)(b) = "True" AndAlso BatchInfo.Rows(c)(b - 2) = "" Then
                    StrInputEmpty = BatchInfo.Rows(c)(b - 3).ToString
                    InputEmpty = True
                    Exit For
                End If

            Next
            If InputEmpty Then
                Exit For
            End If
        Next

        ' With no rows or fewer than 4 columns, the loops never run and the method returns False.
        If InputEmpty Then
            MessageBox.Show("The input field " & StrInputEmpty & " was blank, please fill in the blank field before starting the Profile!")
            Return True

        End If

        Return False

    End Function

    ''' <summary>
    ''' Blanks the value column of every flagged batch row, using the same four-column grouping as
    ''' CheckBatch. It then reopens the ScanInput form that matches this panel's number.
    ''' </summary>
    Private Sub ClearBatch()

        Dim formNum As Integer
        Dim I As ScanInput
        For b = 3 To BatchInfo.Columns.Count - 1 Step 4

            For c = 0 To BatchInfo.Rows.Count - 1


                If BatchInfo.Rows(c)(b) = "True" Then

                    BatchInfo.Rows(c)(b - 2) = ""

                End If

            Next

        Next

        formNum = Integer.Parse(Regex.Replace(Me.Name, "[^\d]", ""))

        Select Case (formNum)
            Case 1
                I = IScanInput1
            Case 2
                I = IScanInput2
            Case 3
                I = IScanInput3
            Case 4
                I = IScanInput4
            Case 5
                I = IScanInput5
            Case 6
                I = IScanInput6
            Case 7
                I = IScanInput7
            Case 8
                I = IScanInput8
            Case 9
                I = IScanInput9
            Case 10
                I = IScanInput10
            Case 11
                I = IScanInput11
            Case 12
                I = IScanInput12
            Case 13
                I = IScanInput13
            Case 14
                I = IScanInput14
            Case 15
                I = IScanInput15
            Case 16
                I = IScanInput16
            Case 17
                I = IScanInput17
            Case 18
                I = IScanInput18
            Case 19
                I = IScanInput19
            Case 20
                I = IScanInput20
            Case 21
                I = IScanInput21
            Case 22
                I = IScanInput22
            Case 23
                I = IScanInput23
            Case 24
                I = IScanInput24
            Case 25
                I = IScanInput25
            Case 26
                I = IScanInput26
            Case 27
                I = IScanInput27
            Case 28
                I = IScanInput28
            Case 29
                I = IScanInput29
            Case 30
                I = IScanInput30
            Case 31
                I = IScanInput31
            Case 32
                I = IScanInput32
            Case 33
                I = IScanInput33
            Case 34
                I = IScanInput34
            Case 35
                I = IScanInput35
            Case 36
                I = IScanInput36
            Case 37
                I = IScanInput37
            Case 38
                I = IScanInput38
            Case 39
                I = IScanInput39
            Case 40
                I = IScanInput40
            Case 41
                I = IScanInput41
            Case 42
                I = IScanInput42
            Case 43
                I = IScanInput43
            Case 44
                I = IScanInput44
            Case 45
                I = IScanInput45
            Case 46
                I = IScanInput46
            Case 47
                I = IScanInput47
            Case 48
                I = IScanInput48
            Case 49
                I = IScanInput49
            Case 50
                I = IScanInput50

        End Select

        ' Close disposes the window, so it opens again the way the panel's menu opens it, as a new one.
        If FormIsOpen(I.GetType) Then
            I.Close()
            ScannerInputMenuItem_Click(Me, EventArgs.Empty)

        End If
    End Sub

    ''' <summary>
    ''' Loads the chosen profile into the controller when the panel is loaded and a remote or joined
    ''' profile load is in progress. It writes different registers depending on
    ''' SetupInfoTemp.F4ChannelNumber. The empty Catch ends the load silently on any error.
    ''' </summary>
    Private Sub ProfileCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ProfileCmBx.SelectedIndexChanged

        Dim RowNumber As Integer = 0
        Dim ProfileNum As Int16 = 0
        Try
            If Isloaded = True Then
                ' Channel 20 always forces the first item. Setting SelectedIndex raises this event
                ' again, and that call also stops here.
                If (SetupInfoTemp.F4ChannelNumber = 20) Then
                    If (ProfileCmBx.SelectedIndex <> 0) Then
                        ProfileCmBx.SelectedIndex = 0
                    End If
                    Exit Sub
                End If
                ' The plain Or evaluates both flags. If neither is set, nothing is written and
                ' neither flag is reset.
                If (MainStartup.RemoteProfileFlag = True Or SetupInfoTemp.JoinProfileCkBx = True) Then

                    MainStartup.LocalProfileFlag = True

                    ' A profile that is running or paused blocks loading. The flags at the end are
                    ' still reset.
                    If ProfileStatusValue1.Text <> "Running" And ProfileStatusValue1.Text <> "Paused" Then

                        F4ProfileLoaded = True
                        RowNumber = SetupInfoTemp.WELVIMEXRowNumber
                        ' Takes the text before the first colon, so "3: Bake" gives 3. Non-numeric
                        ' text throws, and the resets at the end are skipped, leaving
                        ' F4ProfileLoaded True.
                        ProfileNum = ProfileCmBx.SelectedItem.ToString.Split(New [Char]() {":"c})(0)
                        ActiveProfile = ProfileNum

                        ' A new profile always starts from step 1 in the start-step box.
                        StartStepTxBx.Text = "1"
                        MainStartup.DataGridView1.Rows(RowNumber).Cells("ActiveProfile").Value = ProfileCmBx.SelectedItem.ToString

                        F4ProfileIsZero = False

                        If SetupInfoTemp.F4ChannelNumber = 0 Then

                            ' Channel 0 needs a single write of the profile number to register
                            ' 16558, followed by one transfer.
                            ComPort.PresetSingleRegister(Int16.Parse("0"), Int16.Parse(SetupInfoTemp.NetworkAddr), 16558, MainStartup.UpdateRate0)
                            ComPort.set_Register(0, 0, ProfileNum)

                            ComPort.UpdateOnce(0)
                            If WaitFor.F4CommOK(ComPort) = True Then

                            End If
                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then

                            ' Profiles 1 to 40 map to 3500 + 10 × (n − 1); for example, profile 7
                            ' gives 3560. Profile 0 shares 3500 with profile 1 and sets
                            ' F4ProfileIsZero.
                            Select Case ProfileNum
                                Case 0
                                    F4ProfileIsZero = True
                                    CurrentProfileAddr = 3500
                                Case 1
                                    CurrentProfileAddr = 3500
                                Case 2
                                    CurrentProfileAddr = 3510
                                Case 3
                                    CurrentProfileAddr = 3520
                                Case 4
                                    CurrentProfileAddr = 3530
                                Case 5
                                    CurrentProfileAddr = 3540
                                Case 6
                                    CurrentProfileAddr = 3550
                                Case 7
                                    CurrentProfileAddr = 3560
                                Case 8
                                    CurrentProfileAddr = 3570
                                Case 9
                                    CurrentProfileAddr = 3580
                                Case 10
                                    CurrentProfileAddr = 3590
                                Case 11
                                    CurrentProfileAddr = 3600
                                Case 12
                                    CurrentProfileAddr = 3610
                                Case 13
                                    CurrentProfileAddr = 3620
                                Case 14
                                    CurrentProfileAddr = 3630
                                Case 15
                                    CurrentProfileAddr = 3640
                                Case 16
                                    CurrentProfileAddr = 3650
                                Case 17
                                    CurrentProfileAddr = 3660
                                Case 18
                                    CurrentProfileAddr = 3670
                                Case 19
                                    CurrentProfileAddr = 3680
                                Case 20
                                    CurrentProfileAddr = 3690
                                Case 21
                                    CurrentProfileAddr = 3700
                                Case 22
                                    CurrentProfileAddr = 3710
                                Case 23
                                    CurrentProfileAddr = 3720
                                Case 24
                                    CurrentProfileAddr = 3730
                                Case 25
                                    CurrentProfileAddr = 3740
                                Case 26
                                    CurrentProfileAddr = 3750
                                Case 27
                                    CurrentProfileAddr = 3760
                                Case 28
                                    CurrentProfileAddr = 3770
                                Case 29
                                    CurrentProfileAddr = 3780
                                Case 30
                                    CurrentProfileAddr = 3790
                                Case 31
                                    CurrentProfileAddr = 3800
                                Case 32
                                    CurrentProfileAddr = 3810
                                Case 33
                                    CurrentProfileAddr = 3820
                                Case 34
                                    CurrentProfileAddr = 3830
                                Case 35
                                    CurrentProfileAddr = 3840
                                Case 36
                                    CurrentProfileAddr = 3850
                                Case 37
                                    CurrentProfileAddr = 3860
                                Case 38
                                    CurrentProfileAddr = 3870
                                Case 39
                                    CurrentProfileAddr = 3880
                                Case 40
                                    CurrentProfileAddr = 3890
                            End Select


                            ' Three single-register writes are sent in order, each followed by its
                            ' own transfer and wait: the profile number to 4000, 1 to 4001 and 0
                            ' to 25.
                            ComPort.PresetSingleRegister(Int16.Parse("0"), Int16.Parse(SetupInfoTemp.NetworkAddr), 4000, 25)
                            ComPort.set_Register(0, 0, ProfileNum)
                            ComPort.UpdateOnce(0)
                            If WaitFor.F4CommOK(ComPort) = True Then

                            End If

                            ComPort.PresetSingleRegister(Int16.Parse("0"), Int16.Parse(SetupInfoTemp.NetworkAddr), 4001, 25)
                            ComPort.set_Register(0, 0, 1)
                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then

                            End If
                            ComPort.PresetSingleRegister(Int16.Parse("0"), Int16.Parse(SetupInfoTemp.NetworkAddr), 25, 25)
                            ComPort.set_Register(0, 0, 0)
                            ComPort.UpdateOnce(0)
                            If WaitFor.F4CommOK(ComPort) = True Then

                            End If
                        Else
                            ' Reached for channel 4 and above, apart from 20, and for negative
                            ' channel numbers. Combo indexes 0–3 give 1, 10, 20 and 30, with
                            ' PMProfileNumber 1–4. Any other index sends 0 and leaves
                            ' PMProfileNumber unchanged.
                            Dim ProfileNumTemp As Integer = 0
                            Select Case ProfileCmBx.SelectedIndex
                                Case 0
                                    ProfileNumTemp = 1
                                    PMProfileNumber = 1
                                Case 1
                                    ProfileNumTemp = 10
                                    PMProfileNumber = 2
                                Case 2
                                    ProfileNumTemp = 20
                                    PMProfileNumber = 3
                                Case 3
                                    ProfileNumTemp = 30
                                    PMProfileNumber = 4
                            End Select

                            ' Only the label is reset here; the grid's StepNumber cell waits for
                            ' the next tick.
                            StepNumber.Text = "1"
                            ComPort.PresetSingleRegister(Int16.Parse("0"), Int16.Parse(SetupInfoTemp.NetworkAddr), ProfileStartAddr + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                            ComPort.set_Register(0, 0, ProfileNumTemp)

                            ComPort.UpdateOnce(0)
                            If WaitFor.F4CommOK(ComPort) = True Then

                            End If
                        End If
                    Else
                        MessageBox.Show("Profile cannot be loaded and made the Active Profile!  Current Active Profile is Running or Paused.  Please stop the current running Profile then load a new Profile.")
                    End If

                    ' Cleared on every path through the load, including the Running/Paused
                    ' refusal. This lets the next remote request go through this handler again.
                    F4ProfileLoaded = False
                    MainStartup.RemoteProfileFlag = False


                End If
            End If


        Catch

        End Try
    End Sub


    ''' <summary>
    ''' Matches the exact runtime type of each open form, so a form derived from formType does not
    ''' count. Returns False when no forms are open.
    ''' </summary>
    Function FormIsOpen(ByVal formType As Type) As Boolean
        For Each f As Form In Application.OpenForms
            If f.GetType = formType Then
                Return True
            End If
        Next
        FormIsOpen = False
    End Function

    Private Sub RemoveOldestDataPoint()
    End Sub
End Class
