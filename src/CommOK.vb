Imports System.ComponentModel
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports AxMBAXPLib
Imports MBAXPLib
Imports MBAXPLib.enumConnection
Imports System.Text.RegularExpressions

Public Class CommOK
    ''' <summary>
    ''' Handles one successful reply from the Modbus control passed as AxMbaxp. LastSerialComs,
    ''' SerialComsFinished and EHandle are ByRef, so the caller keeps the current serial slot, the
    ''' poll counter and the previous request handle from one reply to the next. ComError is ByRef
    ''' too, so the caller's error flag is cleared once the connection is open again. The reply's
    ''' request handle comes in e.handle.
    ''' </summary>
    Public Shared Sub Values(ByVal AxMbaxp As AxMbaxp, ByRef ComError As Boolean, ByRef LastSerialComs As Integer, ByVal ComPortArray() As Integer, ByRef SerialComsFinished As Integer, e As _DMbaxpEvents_ResultOkEvent, ByVal ProfileTime As ProfileTimes, ByRef EHandle As Short)
        ' Apart from ax, these locals start as Nothing and only hold objects if SelectForm.Used
        ' assigns them.
        Dim ax As New AxMbaxp           'These are dummy variables sent to prevent errors
        Dim Main1 As Main1              'These are dummy variables sent to prevent errors
        Dim SetupInfo As SetupInfo      'These are dummy variables sent to prevent errors
        Dim Control1 As Control1        'These are dummy variables sent to prevent errors
        Dim Alarm1 As Alarm1            'These are dummy variables sent to prevent errors
        Dim Alarm2 As Alarm2            'These are dummy variables sent to prevent errors
        Dim Limit As Limit              'These are dummy variables sent to prevent errors
        Dim SetupGraph As SetupGraph    'These are dummy variables sent to prevent errors
        Dim Tune As Tune                'These are dummy variables sent to prevent errors
        Dim Datalog As DataLogSetup     'These are dummy variables sent to prevent errors
        Dim Filepath As String = ""     'These are dummy variables sent to prevent errors
        Dim SoftAlarms As SoftAlarms    'These are dummy variables sent to prevent errors
        Dim Editor As ProfileEditor     'These are dummy variables sent to prevent errors
        Dim ViewData As ViewData        'These are dummy variables sent to prevent errors
        Dim SetupF4Form As F4SetupEdit  'These are dummy variables sent to prevent errors
        Dim SetupForm As SetupEdit      'These are dummy variables sent to prevent errors
        Dim PMSetupForm As PMSetupEdit
        Dim DLSetup As DataLogSettings
        Dim Variables As Variables
        Dim Analog As Analog
        Dim Database As Database
        Dim ReportMgr As ReportMgr
        Dim Tolerance As Tolerance
        Dim Pids As PidSets
        Try
            Dim AxMbaxp1Name As String
            Dim ComPort As String
            Dim RuiOffset As Integer
            ' The forms and SetupInfo are chosen by LastSerialComs, the current serial slot, not
            ' by the number in the control's name.
            SelectForm.Used(LastSerialComs.ToString, Main1, ax, SetupInfo, Control1, Alarm1, Alarm2, Filepath, Tune, Datalog, Limit, ViewData, SetupForm, SetupF4Form, SoftAlarms, Editor, SetupGraph, PMSetupForm, DLSetup, Variables, Analog, Database, ReportMgr, Tolerance, Pids)
            ' SetupInfo is still Nothing here unless the call above assigned it, and everything
            ' below needs it, so the routine stops quietly.
            If SetupInfo Is Nothing Then
                Return
            End If

            ' Strips every non-digit from the control name, so "AxMbaxp12" becomes "12". This
            ' string is also the Select Case key below.
            AxMbaxp1Name = System.Text.RegularExpressions.Regex.Replace(AxMbaxp.Name, "\D", "")

            ' Validate AxMbaxp name format
            Dim AxMbaxp1NumberValue As Integer = 0
            ' OrElse stops at a failed TryParse, so Integer.Parse never sees a non-numeric string.
            ' A name with no digits gives "", which fails the parse, and "0" or "16" fail the 1 to
            ' 15 range.
            If Not Integer.TryParse(AxMbaxp1Name, AxMbaxp1NumberValue) OrElse Integer.Parse(AxMbaxp1Name) < 1 OrElse Integer.Parse(AxMbaxp1Name) > 15 Then
                Dim msg As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: CommOK: Invalid AxMbaxp name: {AxMbaxp.Name}. Expected AxMbaxp1 to AxMbaxp15."
                ' An invalid name is only written to the in-memory log, and no status label
                ' changes.
                MainStartup.Instance.AddToInMemoryLog(msg)
                Return
            End If

            ' When the caller reports a communication error, the license is applied and the
            ' connection reopened before anything else runs. Execution continues whether or not
            ' the reopen succeeds.
            If ComError Then
                AxMbaxp.LicenseKey("YOUR-MBAXP-LICENSE-KEY")
                AxMbaxp.OpenConnection()
                If AxMbaxp.IsConnected Then
                    ' Only after a confirmed connection is the controller enabled and the buffered
                    ' log flushed.
                    EnableComs.Address(AxMbaxp, SetupInfo)
                    Dim msg2 As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss} Opened Port And Enabled {AxMbaxp.Name}"
                    MainStartup.Instance.BufferLogMessage(msg2, AxMbaxp.Name, $"CommOK_{AxMbaxp.Name}")
                    MainStartup.Instance.DumpInMemoryLog()
                    ComError = False
                Else
                    Dim msg3 As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: CommOK: Failed to connect {AxMbaxp.Name} at {AxMbaxp.IPAddr4}"
                    MainStartup.Instance.BufferLogMessage(msg3, AxMbaxp.Name, $"CommOK_{AxMbaxp.Name}")
                    MainStartup.Instance.AddToInMemoryLog(msg3)
                End If
            End If

            ' Keeps only the digits of the connection enum's name, for the COM label text.
            ComPort = FilterNumbers(AxMbaxp.Connection.ToString)

            Select Case AxMbaxp1Name
                Case "1"
                    MainStartup.ComStatusLbl1.Visible = True
                    MainStartup.ComStatusLbl1.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl1.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl1.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "2"
                    MainStartup.ComStatusLbl2.Visible = True
                    MainStartup.ComStatusLbl2.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl2.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl2.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "3"
                    MainStartup.ComStatusLbl3.Visible = True
                    MainStartup.ComStatusLbl3.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl3.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl3.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "4"
                    MainStartup.ComStatusLbl4.Visible = True
                    MainStartup.ComStatusLbl4.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl4.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl4.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "5"
                    MainStartup.ComStatusLbl5.Visible = True
                    MainStartup.ComStatusLbl5.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl5.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl5.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "6"
                    MainStartup.ComStatusLbl6.Visible = True
                    MainStartup.ComStatusLbl6.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl6.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl6.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "7"
                    MainStartup.ComStatusLbl7.Visible = True
                    MainStartup.ComStatusLbl7.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl7.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl7.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "8"
                    MainStartup.ComStatusLbl8.Visible = True
                    MainStartup.ComStatusLbl8.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl8.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl8.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "9"
                    MainStartup.ComStatusLbl9.Visible = True
                    MainStartup.ComStatusLbl9.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl9.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl9.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "10"
                    MainStartup.ComStatusLbl10.Visible = True
                    MainStartup.ComStatusLbl10.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl10.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl10.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "11"
                    MainStartup.ComStatusLbl11.Visible = True
                    MainStartup.ComStatusLbl11.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl11.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl11.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "12"
                    MainStartup.ComStatusLbl12.Visible = True
                    MainStartup.ComStatusLbl12.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl12.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl12.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "13"
                    MainStartup.ComStatusLbl13.Visible = True
                    MainStartup.ComStatusLbl13.ForeColor = Color.DarkGreen
                    If AxMbaxp.Connection = 0 Then
                        MainStartup.ComStatusLbl13.Text = AxMbaxp.IPAddr4.ToString & " OK"
                    Else
                        MainStartup.ComStatusLbl13.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                    End If
                Case "14"
                    ' Labels 14 and 15 are checked for Nothing, and the empty branch leaves the
                    ' status untouched when that label does not exist.
                    If MainStartup.ComStatusLbl14 Is Nothing Then
                    Else
                        MainStartup.ComStatusLbl14.Visible = True
                        MainStartup.ComStatusLbl14.ForeColor = Color.DarkGreen
                        If AxMbaxp.Connection = 0 Then
                            MainStartup.ComStatusLbl14.Text = AxMbaxp.IPAddr4.ToString & " OK"
                        Else
                            MainStartup.ComStatusLbl14.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                        End If
                    End If
                Case "15"
                    If MainStartup.ComStatusLbl15 Is Nothing Then
                    Else
                        MainStartup.ComStatusLbl15.Visible = True
                        MainStartup.ComStatusLbl15.ForeColor = Color.DarkGreen
                        If AxMbaxp.Connection = 0 Then
                            MainStartup.ComStatusLbl15.Text = AxMbaxp.IPAddr4.ToString & " OK"
                        Else
                            MainStartup.ComStatusLbl15.Text = "COM" & ComPort & " OK" & "-" & SetupInfo.NetworkAddr.ToString
                        End If
                    End If
            End Select
            ' A slot of 0 is replaced by the first nonzero entry of ComPortArray. For example, {0,
            ' 0, 4, 7} gives 4, and an all-zero array leaves it at 0.
            If LastSerialComs = 0 Then
                For Each Item In ComPortArray
                    If Not Item = 0 Then
                        LastSerialComs = Item
                        Exit For
                    End If
                Next
            End If

            ' Either way RuiOffset ends up equal to SetupInfo.RuiOffset. It is read again after a
            ' switch, because SetupInfo may then belong to another controller.
            RuiOffset = 0
            If SetupInfo.RuiOffset <> 0 Then
                RuiOffset = SetupInfo.RuiOffset
            End If

            If SetupInfo IsNot Nothing Then
                ' A QueryResult of 0 is taken as success for the request identified by e.handle.
                ' Any other value goes to the register read at the bottom, without display
                ' updates.
                Dim QueryResult As Integer = ax.GetResult(e.handle)
                ' Nothing is processed while serial polling is paused or when the reply carries
                ' handle 0.
                If MainStartup.PauseSerialComPort = False And e.handle <> 0 Then

                    ' -1 is turned back into 0 so the switch test below counts from zero.
                    If SerialComsFinished = -1 Then
                        SerialComsFinished = 0
                    End If

                    If QueryResult = 0 Then
                        ' When a reply with handle 233 directly follows one with handle 232 on a
                        ' non-zero connection, the counter is reset and the displays are skipped
                        ' for this reply.
                        If e.handle = 233 And EHandle = 232 And ax.Connection <> 0 Then
                            SerialComsFinished = 0
                            Exit Sub
                        End If
                        ' The switch test below reads SerialComsFinished after these two updates,
                        ' so any counting they do decides when polling moves on.
                        ProfileSerialGUI.UpdateProfileStatus(ax, e.handle, SetupInfo.WELVIMEXRowNumber, ProfileTime, MainStartup.Alarm1, Main1, Alarm1, SetupInfo, SerialComsFinished)
                        UpdateGUI.UpdateDisplays(ax, e.handle, SetupInfo, Main1, Control1, Alarm1, Alarm2, Limit, Tune, SetupInfo.WELVIMEXRowNumber, SetupGraph, Datalog, Editor, Variables, Analog, IOpenLoop1, SerialComsFinished)

                        ' Only channel number 20 passes the MCT4 data to the Modbus processor.
                        If SetupInfo.F4ChannelNumber = 20 Then
                            Main1.modbusProcessor.ProcessModbusData(Main1.MCT4Data)
                        End If

                        ' The handle is kept in the caller's EHandle so the next reply can compare
                        ' against it in the 233-after-232 check.
                        EHandle = e.handle


                        ' Switching between controllers is only tried when element 1, the second
                        ' entry of ComPortArray, is nonzero. An array with fewer than two entries
                        ' throws here and lands in the Catch block.
                        If ComPortArray(1) > 0 Then
                            ' This Updates One WELVIMEX Serial Com At a time And Then Switches
                            If (SerialComsFinished = 1 And SetupInfo.F4ChannelNumber = 0 Or SerialComsFinished = 2 And SetupInfo.F4ChannelNumber <> 0 Or SetupInfo.F4ChannelNumber > 9 And SerialComsFinished = 3) Then
                                ' The controller being left is disabled first, using the method
                                ' that matches its channel type, before the next one is addressed.
                                If SetupInfo.F4ChannelNumber <> 0 Then
                                    DisableComs.Address(ax, Main1, SetupInfo)
                                Else
                                    WELVIMEXDisable.Comms(SetupInfo, ax)
                                End If

                                ' The next slot is chosen, and SelectForm.Used runs again with
                                ' LastSerialComs as it now stands. That way the SetupInfo and
                                ' forms used by ChangeMain.Address belong to the controller being
                                ' switched to.
                                MainStartup.GotoNextControl(LastSerialComs, ComPortArray, RuiOffset, SetupInfo)
                                SelectForm.Used(LastSerialComs.ToString, Main1, ax, SetupInfo, Control1, Alarm1, Alarm2, Filepath, Tune, Datalog, Limit, ViewData, SetupForm, SetupF4Form, SoftAlarms, Editor, SetupGraph, PMSetupForm, DLSetup, Variables, Analog, Database, ReportMgr, Tolerance, Pids) ' Use the ComPort Number to Select Appropriate Form
                                RuiOffset = SetupInfo.RuiOffset
                                ChangeMain.Address(ax, Main1, SetupInfo, RuiOffset)
                                ' The counter restarts for the newly addressed controller, and any
                                ' pending new-WELVIMEX flag is cleared once a switch has happened.
                                SerialComsFinished = 0
                                If MainStartup.AddNewWELVIMEX Then
                                    MainStartup.AddNewWELVIMEX = False
                                End If
                            End If
                        End If
                    Else
                        Dim TestingReg0 As Integer = ax.Register(e.handle)
                    End If
                End If

            End If
        Catch ex As Exception
            ' Every exception is written with its full text to both the buffered and the in-memory
            ' log, and then shown in a message box on the default desktop.
            Dim msg As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: CommOK: Exception for {AxMbaxp.Name}: {ex.ToString}"
            MainStartup.Instance.BufferLogMessage(msg, AxMbaxp.Name, $"CommOK_{AxMbaxp.Name}")
            MainStartup.Instance.AddToInMemoryLog(msg)
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

        End Try
    End Sub
    ''' <summary>
    ''' Concatenates every digit match in order, so "A1b2" gives "12" and input with no digits gives
    ''' "". Regex.Matches throws on a Nothing input.
    ''' </summary>
    Public Shared Function FilterNumbers(ByVal input As String) As String
        Dim RegexNumber As New Regex("\d")
        Dim TempList As MatchCollection = RegexNumber.Matches(input)
        Dim FilteredString As String = ""
        For Each Match As Match In TempList
            FilteredString = FilteredString + Match.Value
        Next
        Return FilteredString
    End Function

End Class
