Imports System.Threading
Imports System.IO.Ports
Imports System.Net
Imports System.Net.Sockets
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.ComponentModel.Design
Imports System.Object
Imports ChartDirector
Imports Microsoft.Win32
Imports System.Resources
Imports Nancy.Hosting.Self

Imports Microsoft.Office.Interop


Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles error events from the Modbus ActiveX controls and the operator's actions in the
    ''' controller grid on the main form. The two ResultError handlers share one latch, ComError13:
    ''' the first qualifying error sets it, turns the shared ComStatusLbl13 red and shows a dated
    ''' message for the error codes the table lists. The grid handler reacts to three columns.
    ''' Column 1 sends an alarm notice, column 3 sends an end-of-profile notice and column 9
    ''' switches a controller's communications on or off. For each, it turns a grid row or search
    ''' result into a 1-based controller number and picks that controller's objects. GetAxMbaxp2 and
    ''' GetControlMain2 map controller numbers 1 to 25 to their controls, and nothing in this
    ''' handler acts until Isloaded is True.
    ''' </summary>
    Private Sub AxMbaxp51Serial_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp51Serial.ResultError

        ' General Com Error Routine
        If (e.handle <> 0 And e.error <> 4 And ComError13 = False) Then
            ' Once ComError13 is True, every later error skips this whole block. The label then
            ' stays red and no further dialogs appear until other code clears the flag. Events
            ' with handle 0 or error code 4 never reach this point, even on the first error.
            ComError13 = True
            ' The red color and the "Serial Error" text are the only status-bar signal. They are
            ' set before the Select, so codes that show no dialog still mark the status bar.
            ComStatusLbl13.ForeColor = Color.Red
            ComStatusLbl13.Text = "Serial Error"


            ' Each dialog text starts with CStr(Date1), so the stamp follows whatever Date1 holds
            ' when the error arrives. It is not taken from the event.
            Select Case e.error

                ' Codes 0, 12 and 13 are listed on their own so that they show no dialog, the same
                ' as Case Else. They still set the latch and the red label above.
                Case 0, 12, 13


                Case 2 ' CRCError()
                    LastSerialComs = LastSerialComs

                Case 10
                    LastSerialComs = LastSerialComs

                Case 11 ' CommunicationsCRCError
                    ' Code 11 is the only message that suggests wiring, baud rate and termination
                    ' as the remedies.
                    MessageBox.Show(CStr(Date1) + " CRC Error, check network wiring, slow down Baud Rate or add Termination Resistor")

                Case 14 ' f4Write
                    ' SetupError works as a one-shot suppressor. If it is True, this write error
                    ' shows no dialog and the flag goes back to False, so only a later code 14
                    ' reaching this branch is reported.
                    If SetupError = False Then
                        MessageBox.Show(CStr(Date1) + " WELVIMEX Serial Write Error")
                    Else
                        SetupError = False
                    End If

                Case 15 'CommunicationsReadError
                    ' Code 15 gets its own message, separate from the CRC case.
                    MessageBox.Show(CStr(Date1) + " Communications Read Error")

                Case 31 ' CommunicationsConnectionFailed()
                    ' Codes 31 to 34 and 48 are connection-level failures, each with its own fixed
                    ' text.
                    MessageBox.Show(CStr(Date1) + " Communications Connection Failed")

                Case 32 'CommunicationsIPAddressError 
                    MessageBox.Show(CStr(Date1) + " Communications IP Address Error.  Address is not within min/max range (0-256)")

                Case 33 ' CommunicationsIPAddressErrorOpeningPort
                    MessageBox.Show(CStr(Date1) + " Communications IP Address Error when opening port")

                Case 34 ' CommunicationsConnectionTimeOut()
                    MessageBox.Show(CStr(Date1) + " Communications Connection Timeout when opening port")

                Case 48 'CommunicationsConnectionAlreadyOpen
                    MessageBox.Show(CStr(Date1) + " Communications Connection Already Open")

                ' Any code not listed above is silent apart from the latch and the red label set
                ' before the Select.
                Case Else


            End Select
        End If

    End Sub ' AxMbaxp51Serial_ResultError


    ''' <summary>
    ''' This event raised when the socket based ActiveX control cannot open or lose it's connection.
    ''' </summary>
    Private Sub AxMbaxpRUI1_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxpRUI1.ResultError

        ' General Com Error Routine
        If (e.handle <> 0 And e.error <> 4 And ComError13 = False) Then
            ' This latch is shared with the serial handler. A socket error therefore also blocks
            ' the serial handler's messages, and the reverse holds too. The label reads "Serial
            ' Error" whichever control raised the event.
            ComError13 = True
            ComStatusLbl13.ForeColor = Color.Red
            ComStatusLbl13.Text = "Serial Error"


            ' The code table matches the serial handler's case for case. Change both lists
            ' together so the same code gives the same message from either control.
            Select Case e.error

                Case 0, 12, 13


                Case 2 ' CRCError()
                    LastSerialComs = LastSerialComs

                Case 10
                    LastSerialComs = LastSerialComs

                Case 11 ' CommunicationsCRCError
                    MessageBox.Show(CStr(Date1) + " CRC Error, check network wiring, slow down Baud Rate or add Termination Resistor")

                Case 14 ' f4Write
                    ' This uses the same SetupError one-shot as the serial handler. A write error
                    ' from either control consumes the suppression.
                    If SetupError = False Then
                        MessageBox.Show(CStr(Date1) + " WELVIMEX Serial Write Error")
                    Else
                        SetupError = False
                    End If

                Case 15 'CommunicationsReadError
                    MessageBox.Show(CStr(Date1) + " Communications Read Error")

                Case 31 ' CommunicationsConnectionFailed()
                    MessageBox.Show(CStr(Date1) + " Communications Connection Failed")

                Case 32 'CommunicationsIPAddressError 
                    MessageBox.Show(CStr(Date1) + " Communications IP Address Error.  Address is not within min/max range (0-256)")

                Case 33 ' CommunicationsIPAddressErrorOpeningPort
                    MessageBox.Show(CStr(Date1) + " Communications IP Address Error when opening port")

                Case 34 ' CommunicationsConnectionTimeOut()
                    MessageBox.Show(CStr(Date1) + " Communications Connection Timeout when opening port")

                Case 48 'CommunicationsConnectionAlreadyOpen
                    MessageBox.Show(CStr(Date1) + " Communications Connection Already Open")

                ' Unlisted codes, like 0, 12 and 13 above, only leave the latch set and the label
                ' red.
                Case Else


            End Select
        End If

    End Sub ' AxMbaxpRUI1_ResultError

    ''' <summary>
    ''' Calls Show rather than ShowDialog on Email1, so this click handler returns at once and does
    ''' not wait for the e-mail settings to be closed.
    ''' </summary>
    Private Sub EmailNotificationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles EmailMenuItem.Click
        Email1.Show()
    End Sub


    ''' <summary>
    ''' Runs for both CellValueChanged and CellContentClick, so one checkbox click can enter this
    ''' body more than once. Each pass reads the grid afresh and does not rely on state from the
    ''' previous pass.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged, DataGridView1.CellContentClick
        ' Until Isloaded is True, cell changes send no SMS or e-mail and toggle no communications.
        ' This covers values written into the grid while it is being filled.
        If Isloaded Then
            Try
                ' StatusFlag is only ever set to True here, on any qualifying grid event. This
                ' handler never clears it.
                If GlobalVariables.StatusFlag = False Then
                    GlobalVariables.StatusFlag = True

                End If
                ' The alarm row is found by SearchDataGrid.Alarm, not from e.RowIndex. The result
                ' is used as a 1-based controller number, and 0 leaves the earlier AlarmNumber in
                ' place.
                If e.ColumnIndex = 1 Then
                    Dim alarmIndex As Integer = SearchDataGrid.Alarm("Alarm", 1)
                    ' Both locals start on controller 1 so they are never Nothing. A search result
                    ' of 0 maps the earlier AlarmNumber instead; any other number outside 1 to 50
                    ' leaves controller 1's objects as what the message reads.
                    Dim alarmMain As Main1 = ControlMain1
                    Dim alarmSetup As SetupInfo = SetupInfo1

                    ' Maps controller numbers 1 to 50 to their Main1 view and SetupInfo pair. For
                    ' example, a result of 12 picks ControlMain12 and SetupInfo12.
                    Select Case If(alarmIndex <> 0, alarmIndex, AlarmNumber)
                        Case 1
                            alarmMain = ControlMain1
                            alarmSetup = SetupInfo1
                        Case 2
                            alarmMain = ControlMain2
                            alarmSetup = SetupInfo2
                        Case 3
                            alarmMain = ControlMain3
                            alarmSetup = SetupInfo3

                        Case 4
                            alarmMain = ControlMain4
                            alarmSetup = SetupInfo4

                        Case 5
                            alarmMain = ControlMain5
                            alarmSetup = SetupInfo5

                        Case 6
                            alarmMain = ControlMain6
                            alarmSetup = SetupInfo6

                        Case 7
                            alarmMain = ControlMain7
                            alarmSetup = SetupInfo7

                        Case 8
                            alarmMain = ControlMain8
                            alarmSetup = SetupInfo8

                        Case 9
                            alarmMain = ControlMain9
                            alarmSetup = SetupInfo9

                        Case 10
                            alarmMain = ControlMain10
                            alarmSetup = SetupInfo10

                        Case 11
                            alarmMain = ControlMain11
                            alarmSetup = SetupInfo11

                        Case 12
                            alarmMain = ControlMain12
                            alarmSetup = SetupInfo12

                        Case 13
                            alarmMain = ControlMain13
                            alarmSetup = SetupInfo13

                        Case 14
                            alarmMain = ControlMain14
                            alarmSetup = SetupInfo14

                        Case 15
                            alarmMain = ControlMain15
                            alarmSetup = SetupInfo15

                        Case 16
                            alarmMain = ControlMain16
                            alarmSetup = SetupInfo16

                        Case 17
                            alarmMain = ControlMain17
                            alarmSetup = SetupInfo17

                        Case 18
                            alarmMain = ControlMain18
                            alarmSetup = SetupInfo18

                        Case 19
                            alarmMain = ControlMain19
                            alarmSetup = SetupInfo19

                        Case 20
                            alarmMain = ControlMain20
                            alarmSetup = SetupInfo20

                        Case 21
                            alarmMain = ControlMain21
                            alarmSetup = SetupInfo21

                        Case 22
                            alarmMain = ControlMain22
                            alarmSetup = SetupInfo22

                        Case 23
                            alarmMain = ControlMain23
                            alarmSetup = SetupInfo23

                        Case 24
                            alarmMain = ControlMain24
                            alarmSetup = SetupInfo24

                        Case 25
                            alarmMain = ControlMain25
                            alarmSetup = SetupInfo25

                        Case 26
                            alarmMain = ControlMain26
                            alarmSetup = SetupInfo26

                        Case 27
                            alarmMain = ControlMain27
                            alarmSetup = SetupInfo27

                        Case 28
                            alarmMain = ControlMain28
                            alarmSetup = SetupInfo28

                        Case 29
                            alarmMain = ControlMain29
                            alarmSetup = SetupInfo29

                        Case 30
                            alarmMain = ControlMain30
                            alarmSetup = SetupInfo30

                        Case 31
                            alarmMain = ControlMain31
                            alarmSetup = SetupInfo31

                        Case 32
                            alarmMain = ControlMain32
                            alarmSetup = SetupInfo32

                        Case 33
                            alarmMain = ControlMain33
                            alarmSetup = SetupInfo33

                        Case 34
                            alarmMain = ControlMain34
                            alarmSetup = SetupInfo34

                        Case 35
                            alarmMain = ControlMain35
                            alarmSetup = SetupInfo35

                        Case 36
                            alarmMain = ControlMain36
                            alarmSetup = SetupInfo36

                        Case 37
                            alarmMain = ControlMain37
                            alarmSetup = SetupInfo37

                        Case 38
                            alarmMain = ControlMain38
                            alarmSetup = SetupInfo38

                        Case 39
                            alarmMain = ControlMain39
                            alarmSetup = SetupInfo39

                        Case 40
                            alarmMain = ControlMain40
                            alarmSetup = SetupInfo40

                        Case 41
                            alarmMain = ControlMain41
                            alarmSetup = SetupInfo41

                        Case 42
                            alarmMain = ControlMain42
                            alarmSetup = SetupInfo42

                        Case 43
                            alarmMain = ControlMain43
                            alarmSetup = SetupInfo43

                        Case 44
                            alarmMain = ControlMain44
                            alarmSetup = SetupInfo44

                        Case 45
                            alarmMain = ControlMain45
                            alarmSetup = SetupInfo45

                        Case 46
                            alarmMain = ControlMain46
                            alarmSetup = SetupInfo46

                        Case 47
                            alarmMain = ControlMain47
                            alarmSetup = SetupInfo47

                        Case 48
                            alarmMain = ControlMain48
                            alarmSetup = SetupInfo48

                        Case 49
                            alarmMain = ControlMain49
                            alarmSetup = SetupInfo49

                        Case 50
                            alarmMain = ControlMain50
                            alarmSetup = SetupInfo50

                    End Select
                    ' AlarmNumber is a form field, not a local. When the search returns 0, the
                    ' value from an earlier alarm is kept and the block below still runs with it.
                    If alarmIndex <> 0 Then
                        AlarmNumber = alarmIndex
                    End If
                    Dim tempMessage As String
                    ' With AlarmNumber still 0, which is the case when no alarm has ever been
                    ' found, nothing is built or sent.
                    If AlarmNumber <> 0 Then

                        ' The message is assembled only if at least one of the two alarm channels
                        ' is switched on in Menus.
                        If Menus.SMSAlarm = True Or Menus.EmailAlarm = True Then

                            Dim address As String = ""

                            ' A channel number of 0 selects the long format: up to eight alarm
                            ' slots plus two limit rows. A nonzero channel number uses the shorter
                            ' tempMessage format built further down.
                            If alarmSetup.F4ChannelNumber = 0 Then

                                ' Grid rows are 0-based and controller numbers are 1-based, so
                                ' controller 3 reads row 2. The WelvimexName cell becomes the first
                                ' line of the notice.
                                address = DataGridView1.Rows(AlarmNumber - 1).Cells("WelvimexName").Value & " Alarm Status:" & vbCrLf

                                ' Only slots whose AlarmStat value is not Nothing are listed. Each
                                ' appears as "label = status" followed by CRLF, so a controller
                                ' with three set slots produces three lines.
                                If alarmMain.AlarmStat1 IsNot Nothing Then
                                    address = address & alarmMain.AlarmLbl1.Text & " = " & alarmMain.AlarmStat1 & vbCrLf
                                End If
                                If alarmMain.AlarmStat2 IsNot Nothing Then
                                    address = address & alarmMain.AlarmLbl2.Text & " = " & alarmMain.AlarmStat2 & vbCrLf
                                End If
                                If alarmMain.AlarmStat3 IsNot Nothing Then
                                    address = address & alarmMain.AlarmLbl3.Text & " = " & alarmMain.AlarmStat3 & vbCrLf
                                End If
                                If alarmMain.AlarmStat4 IsNot Nothing Then
                                    address = address & alarmMain.AlarmLbl4.Text & " = " & alarmMain.AlarmStat4 & vbCrLf
                                End If
                                If alarmMain.AlarmStat5 IsNot Nothing Then
                                    address = address & alarmMain.AlarmLbl5.Text & " = " & alarmMain.AlarmStat5 & vbCrLf
                                End If
                                If alarmMain.AlarmStat6 IsNot Nothing Then
                                    address = address & alarmMain.AlarmLbl6.Text & " = " & alarmMain.AlarmStat6 & vbCrLf
                                End If
                                If alarmMain.AlarmStat7 IsNot Nothing Then
                                    address = address & alarmMain.AlarmLbl7.Text & " = " & alarmMain.AlarmStat7 & vbCrLf
                                End If
                                If alarmMain.AlarmStat8 IsNot Nothing Then
                                    address = address & alarmMain.AlarmLbl8.Text & " = " & alarmMain.AlarmStat8 & vbCrLf
                                End If

                                ' Limit rows appear only when the setup value compares equal to
                                ' the exact string "YES". The status comes from the LimitStatus
                                ' control's Text, not from a stored field.
                                If alarmSetup.LimitButton1 = "YES" Then
                                    address = address & alarmMain.LimitLabel1.Text & " = " & alarmMain.LimitStatus1.Text & vbCrLf
                                End If

                                If alarmSetup.LimitButton2 = "YES" Then
                                    address = address & alarmMain.LimitLabel2.Text & " = " & alarmMain.LimitStatus2.Text & vbCrLf
                                End If

                            End If
                            ' SMS text gets the fixed "ProcessView Notification Event: " prefix,
                            ' while the e-mail body below is sent without it.
                            If Menus.SMSAlarm = True And alarmSetup.F4ChannelNumber = 0 Then
                                SMS.Send("ProcessView Notification Event: " & address)
                            End If

                            ' E-mail goes out only while RefreshFlag is False. Email.Send's
                            ' Boolean result chooses which modal dialog appears, and the handler
                            ' waits until it is dismissed.
                            If Menus.EmailAlarm = True And RefreshFlag = False And alarmSetup.F4ChannelNumber = 0 Then
                                If Email.Send(address) = True Then

                                    MessageBox.Show("Email for Alarm Event Sent Successfully!")
                                Else
                                    MessageBox.Show("Email for Alarm Event Failed!")
                                End If
                            End If
                        End If

                        ' tempMessage is cleared so the channel branch starts from an empty body.
                        tempMessage = ""

                        ' Lists only the first two alarms, and only those whose labels are
                        ' Visible. Their values are read from the AlarmStatus controls' Text
                        ' instead of the AlarmStat fields used above.
                        If alarmSetup.F4ChannelNumber <> 0 Then


                            tempMessage = DataGridView1.Rows(AlarmNumber - 1).Cells("WelvimexName").Value & " Alarm Status:" & vbCrLf

                            If alarmMain.AlarmLbl1.Visible = True Then
                                tempMessage = tempMessage & alarmMain.AlarmLbl1.Text & " = " & alarmMain.AlarmStatus1.Text & vbCrLf
                            End If
                            If alarmMain.AlarmLbl2.Visible = True Then
                                tempMessage = tempMessage & alarmMain.AlarmLbl2.Text & " = " & alarmMain.AlarmStatus2.Text & vbCrLf
                            End If

                            ' Sent with the same SMS prefix and RefreshFlag rule as the long
                            ' format above.
                            If Menus.SMSAlarm = True Then
                                SMS.Send("ProcessView Notification Event: " & tempMessage)
                            End If

                            If Menus.EmailAlarm = True And RefreshFlag = False Then
                                If Email.Send(tempMessage) = True Then

                                    MessageBox.Show("Email for Alarm Event Sent Successfully!")
                                Else
                                    MessageBox.Show("Email for Alarm Event Failed!")
                                End If
                            End If
                        End If

                    End If

                End If
                ' For the end-of-profile column, the controller number comes from
                ' SearchDataGrid.EOP, which is given e.RowIndex. It is stored in the form field
                ' AlertNumber, which keeps its value after the handler returns.
                If e.ColumnIndex = 3 Then
                    Dim index As Integer = e.RowIndex
                    Dim tempMessage As String
                    AlertNumber = SearchDataGrid.EOP("Completed", 3, index)
                    ' A second search, for "Off", runs only when "Completed" matched nothing. Its
                    ' result decides both the controller selected below and the row name used.
                    If AlertNumber = 0 Then
                        AlertNumber = SearchDataGrid.EOP("Off", 3, index)
                    End If

                    ' ControlMain and SetupInfoTemp are form-level, not locals. Values outside 1
                    ' to 50 leave them holding whatever controller they last pointed at, and the
                    ' assignments stay visible to other code afterwards.
                    Select Case AlertNumber
                        Case 1
                            ControlMain = ControlMain1
                            SetupInfoTemp = SetupInfo1

                        Case 2
                            ControlMain = ControlMain2
                            SetupInfoTemp = SetupInfo2

                        Case 3
                            ControlMain = ControlMain3
                            SetupInfoTemp = SetupInfo3

                        Case 4
                            ControlMain = ControlMain4
                            SetupInfoTemp = SetupInfo4

                        Case 5
                            ControlMain = ControlMain5
                            SetupInfoTemp = SetupInfo5

                        Case 6
                            ControlMain = ControlMain6
                            SetupInfoTemp = SetupInfo6

                        Case 7
                            ControlMain = ControlMain7
                            SetupInfoTemp = SetupInfo7

                        Case 8
                            ControlMain = ControlMain8
                            SetupInfoTemp = SetupInfo8

                        Case 9
                            ControlMain = ControlMain9
                            SetupInfoTemp = SetupInfo9

                        Case 10
                            ControlMain = ControlMain10
                            SetupInfoTemp = SetupInfo10

                        Case 11
                            ControlMain = ControlMain11
                            SetupInfoTemp = SetupInfo11

                        Case 12
                            ControlMain = ControlMain12
                            SetupInfoTemp = SetupInfo12

                        Case 13
                            ControlMain = ControlMain13
                            SetupInfoTemp = SetupInfo13

                        Case 14
                            ControlMain = ControlMain14
                            SetupInfoTemp = SetupInfo14

                        Case 15
                            ControlMain = ControlMain15
                            SetupInfoTemp = SetupInfo15

                        Case 16
                            ControlMain = ControlMain16
                            SetupInfoTemp = SetupInfo16

                        Case 17
                            ControlMain = ControlMain17
                            SetupInfoTemp = SetupInfo17

                        Case 18
                            ControlMain = ControlMain18
                            SetupInfoTemp = SetupInfo18

                        Case 19
                            ControlMain = ControlMain19
                            SetupInfoTemp = SetupInfo19

                        Case 20
                            ControlMain = ControlMain20
                            SetupInfoTemp = SetupInfo20

                        Case 21
                            ControlMain = ControlMain21
                            SetupInfoTemp = SetupInfo21

                        Case 22
                            ControlMain = ControlMain22
                            SetupInfoTemp = SetupInfo22

                        Case 23
                            ControlMain = ControlMain23
                            SetupInfoTemp = SetupInfo23

                        Case 24
                            ControlMain = ControlMain24
                            SetupInfoTemp = SetupInfo24

                        Case 25
                            ControlMain = ControlMain25
                            SetupInfoTemp = SetupInfo25

                        Case 26
                            ControlMain = ControlMain26
                            SetupInfoTemp = SetupInfo26

                        Case 27
                            ControlMain = ControlMain27
                            SetupInfoTemp = SetupInfo27

                        Case 28
                            ControlMain = ControlMain28
                            SetupInfoTemp = SetupInfo28

                        Case 29
                            ControlMain = ControlMain29
                            SetupInfoTemp = SetupInfo29

                        Case 30
                            ControlMain = ControlMain30
                            SetupInfoTemp = SetupInfo30

                        Case 31
                            ControlMain = ControlMain31
                            SetupInfoTemp = SetupInfo31

                        Case 32
                            ControlMain = ControlMain32
                            SetupInfoTemp = SetupInfo32

                        Case 33
                            ControlMain = ControlMain33
                            SetupInfoTemp = SetupInfo33

                        Case 34
                            ControlMain = ControlMain34
                            SetupInfoTemp = SetupInfo34

                        Case 35
                            ControlMain = ControlMain35
                            SetupInfoTemp = SetupInfo35

                        Case 36
                            ControlMain = ControlMain36
                            SetupInfoTemp = SetupInfo36

                        Case 37
                            ControlMain = ControlMain37
                            SetupInfoTemp = SetupInfo37

                        Case 38
                            ControlMain = ControlMain38
                            SetupInfoTemp = SetupInfo38

                        Case 39
                            ControlMain = ControlMain39
                            SetupInfoTemp = SetupInfo39

                        Case 40
                            ControlMain = ControlMain40
                            SetupInfoTemp = SetupInfo40

                        Case 41
                            ControlMain = ControlMain41
                            SetupInfoTemp = SetupInfo41

                        Case 42
                            ControlMain = ControlMain42
                            SetupInfoTemp = SetupInfo42

                        Case 43
                            ControlMain = ControlMain43
                            SetupInfoTemp = SetupInfo43

                        Case 44
                            ControlMain = ControlMain44
                            SetupInfoTemp = SetupInfo44

                        Case 45
                            ControlMain = ControlMain45
                            SetupInfoTemp = SetupInfo45

                        Case 46
                            ControlMain = ControlMain46
                            SetupInfoTemp = SetupInfo46

                        Case 47
                            ControlMain = ControlMain47
                            SetupInfoTemp = SetupInfo47

                        Case 48
                            ControlMain = ControlMain48
                            SetupInfoTemp = SetupInfo48

                        Case 49
                            ControlMain = ControlMain49
                            SetupInfoTemp = SetupInfo49

                        Case 50
                            ControlMain = ControlMain50
                            SetupInfoTemp = SetupInfo50

                    End Select
                    ' With both searches returning 0, no profile notice is sent.
                    If AlertNumber <> 0 Then


                        If Menus.SMSProfile = True Then
                            ' The notice combines the row's WelvimexName with the profile chosen in
                            ' that controller's ProfileCmBx. For example, it reads "<name>
                            ' Profile: <profile> Has Completed".
                            tempMessage = DataGridView1.Rows(AlertNumber - 1).Cells("WelvimexName").Value & " Profile: " & ControlMain.ProfileCmBx.SelectedItem & " Has Completed"
                            SMS.Send("ProcessView Notification Event: " & tempMessage)
                        End If

                        ' Same RefreshFlag gate as the alarm e-mails. The e-mail body is the same
                        ' sentence as the SMS but without the prefix.
                        If Menus.EmailProfile = True And RefreshFlag = False Then

                            If Email.Send(DataGridView1.Rows(AlertNumber - 1).Cells("WelvimexName").Value & " Profile: " & ControlMain.ProfileCmBx.SelectedItem & " Has Completed") = True Then

                                MessageBox.Show("Email for End of Profile Event Sent Successfully!")
                            Else
                                MessageBox.Show("Email for End of Profile Event Failed!")
                            End If
                        End If


                    End If


                End If

                ' Errors in the communications toggle are caught here and shown. They do not reach
                ' the outer catch, so the two blocks report independently.
                Try
                    ' A RowIndex of -1 is the column header, so header clicks on column 9 are
                    ' ignored.
                    If e.ColumnIndex = 9 And e.RowIndex <> -1 Then

                        Dim i As Integer = e.RowIndex

                        ' Only rows 0 to 24 can be toggled, which matches the 25 controllers the
                        ' lookup functions know. Clicks on row 25 and below leave the handler
                        ' without a message.
                        If i >= 25 Then
                            Exit Sub
                        End If

                        ' The checkbox state is taken from the cell's stored Value through CBool,
                        ' not from the event arguments.
                        Dim isChecked As Boolean = CBool(DataGridView1.Rows(i).Cells(9).Value)
                        Dim networkAddressCell As DataGridViewCell = DataGridView1.Rows(i).Cells("NetworkAddress")
                        ' The red fore color of the NetworkAddress cell is read as state. A row
                        ' that is already red takes the final Else branch whatever the checkbox
                        ' holds.
                        Dim isRed As Boolean = networkAddressCell.Style.ForeColor = Color.Red

                        ' Converts the 0-based row to the 1-based controller number: row 0 becomes
                        ' controller 1 and row 24 becomes controller 25. Because of the row check
                        ' above, GetAxMbaxp2 and GetControlMain2 always hit a numbered case.
                        Dim j As Integer = i + 1
                        Dim rowSetup As SetupInfo = GetSetupInfo2(j)
                        Dim rowMain As Main1 = GetControlMain2(j)
                        Dim rowComPort As Array = GetComPortArray2(j)
                        Dim rowAxMbaxp As AxMBAXPLib.AxMbaxp = GetAxMbaxp2(j)
                        ' If the setup, view or port data is missing, an error dialog appears and
                        ' the toggle stops before any controller flag or cell is changed.
                        If rowSetup Is Nothing OrElse rowMain Is Nothing OrElse rowComPort Is Nothing Then
                            MessageBox.Show($"Failed to get controller objects for controller {j}", "Controller Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return
                        End If

                        ' Switching on marks the controller as existing first. It then opens
                        ' communications through EnableComs.Address, but only when the control's
                        ' Connection property is 0.
                        If isChecked And Not isRed Then
                            SetControllerExists2(j, True)

                            If rowAxMbaxp.Connection = 0 Then
                                EnableComs.Address(rowAxMbaxp, rowSetup)
                            End If

                            ' On success the cell shows the configured IP address in black, which
                            ' also clears the red marker.
                            networkAddressCell.Value = rowSetup.IPAddress
                            networkAddressCell.Style.ForeColor = Color.Black
                        ElseIf (CBool(rowComPort.Length > 1 AndAlso rowComPort(1) > 0) Or rowAxMbaxp.Connection = 0) And Not isRed Then
                            SetControllerExists2(j, False)

                            ' DisableComs.Address is given the view and the setup as well as the
                            ' control, and it is called only for a Connection of 0.
                            If rowAxMbaxp.Connection = 0 Then
                                DisableComs.Address(rowAxMbaxp, rowMain, rowSetup)
                            End If

                            ' "Off Line" in red marks the controller as switched off. The red
                            ' color is what the isRed check above reads on the next click.
                            networkAddressCell.Value = "Off Line"
                            networkAddressCell.Style.ForeColor = Color.Red
                        Else
                            ' Reached when neither branch applies: a row that is not red but fails
                            ' the disable condition, or any red row.
                            If Not isRed Then
                                ' CancelEdit discards the pending cell edit, so the checkbox
                                ' returns to its committed value instead of showing a change that
                                ' was refused.
                                DataGridView1.CancelEdit()
                                MessageBox.Show("Only one controller was detected on the network, the controller communications will not be disabled")
                            Else
                                DataGridView1.CancelEdit()

                                ' ServiceNotification is passed, so this warning is shown on the
                                ' active desktop as a system-style box rather than as one owned by
                                ' this form.
                                MessageBox.Show("Controller was not detected at startup. Try the Refresh Network Refresh Grid button to enable the controller.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
                            End If

                        End If
                    End If
                Catch ex As Exception
                    ' Handle any other exceptions that may occur during the processing of the event
                    MessageBox.Show($"An error occurred: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Catch ex As Exception
                ' Catches failures from the alarm and profile branches, such as SMS, e-mail or
                ' grid-search errors, and shows their message. Errors from the communications
                ' toggle are handled by the inner Try first.
                MessageBox.Show($"An error occurred: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns the Modbus ActiveX control for a 1-based controller number. Callers must handle
    ''' Nothing for any number outside 1 to 25.
    ''' </summary>
    Private Function GetAxMbaxp2(ByVal controllerNum As Integer) As AxMBAXPLib.AxMbaxp
        ' A plain Select on the number: 1 gives AxMbaxp1 and 25 gives AxMbaxp25, while 0, negative
        ' numbers and 26 or more all fall to Case Else.
        Select Case controllerNum
            Case 1
                Return AxMbaxp1
            Case 2
                Return AxMbaxp2
            Case 3
                Return AxMbaxp3
            Case 4
                Return AxMbaxp4
            Case 5
                Return AxMbaxp5
            Case 6
                Return AxMbaxp6
            Case 7
                Return AxMbaxp7
            Case 8
                Return AxMbaxp8
            Case 9
                Return AxMbaxp9
            Case 10
                Return AxMbaxp10
            Case 11
                Return AxMbaxp11
            Case 12
                Return AxMbaxp12
            Case 13
                Return AxMbaxp13
            Case 14
                Return AxMbaxp14
            Case 15
                Return AxMbaxp15
            Case 16
                Return AxMbaxp16
            Case 17
                Return AxMbaxp17
            Case 18
                Return AxMbaxp18
            Case 19
                Return AxMbaxp19
            Case 20
                Return AxMbaxp20
            Case 21
                Return AxMbaxp21
            Case 22
                Return AxMbaxp22
            Case 23
                Return AxMbaxp23
            Case 24
                Return AxMbaxp24
            Case 25
                Return AxMbaxp25

            Case Else
                ' Controller not active, return a default value
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Returns the Main1 view for controller numbers 1 to 25 and Nothing for any other number. The
    ''' alarm and profile branches above select views up to 50 on their own and do not use this
    ''' lookup.
    ''' </summary>
    Private Function GetControlMain2(ByVal controllerNum As Integer) As Main1
        ' Same mapping as GetAxMbaxp2, so the same controller number always pairs a view with its
        ' own Modbus control.
        Select Case controllerNum
            Case 1
                Return ControlMain1
            Case 2
                Return ControlMain2
            Case 3
                Return ControlMain3
            Case 4
                Return ControlMain4
            Case 5
                Return ControlMain5
            Case 6
                Return ControlMain6
            Case 7
                Return ControlMain7
            Case 8
                Return ControlMain8
            Case 9
                Return ControlMain9
            Case 10
                Return ControlMain10
            Case 11
                Return ControlMain11
            Case 12
                Return ControlMain12
            Case 13
                Return ControlMain13
            Case 14
                Return ControlMain14
            Case 15
                Return ControlMain15
            Case 16
                Return ControlMain16
            Case 17
                Return ControlMain17
            Case 18
                Return ControlMain18
            Case 19
                Return ControlMain19
            Case 20
                Return ControlMain20
            Case 21
                Return ControlMain21
            Case 22
                Return ControlMain22
            Case 23
                Return ControlMain23
            Case 24
                Return ControlMain24
            Case 25
                Return ControlMain25

            Case Else
                ' Controller not active, return a default value
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' The SetupInfo, port list and existence flag of controller controllerNum (1 to 50), the
    ''' same numbering as GetControlMain2. A number with no slot gives Nothing, or changes nothing.
    ''' </summary>
    Private Function GetSetupInfo2(ByVal controllerNum As Integer) As SetupInfo
        Return CType(GetType(MainStartup).GetField("SetupInfo" & controllerNum)?.GetValue(Nothing), SetupInfo)
    End Function

    Private Function GetComPortArray2(ByVal controllerNum As Integer) As Array
        Return CType(GetType(MainStartup).GetField("ComPortArray" & controllerNum)?.GetValue(Nothing), Array)
    End Function

    Private Sub SetControllerExists2(ByVal controllerNum As Integer, ByVal Exists As Boolean)
        GetType(MainStartup).GetField("ControllerExists" & controllerNum)?.SetValue(Nothing, Exists)
    End Sub

    ''' <summary>The time stamp that starts each communication error message.</summary>
    Private Shared ReadOnly Property Date1 As Date
        Get
            Return DateTime.Now
        End Get
    End Property

End Class
