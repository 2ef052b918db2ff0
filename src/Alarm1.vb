Imports AxMBAXPLib

''' <summary>
''' Alarm setpoint and reset dialog: each of up to four tabs edits one alarm's high and low
''' setpoints and resets that alarm, talking to the controller through the Modbus control in
''' ComPort, always on request slot 0. Every handler first passes the form's fields to
''' SelectForm.Used, and no other code in this class assigns ControlMain or SetupInfoTemp before
''' they are read, so that call must stay first. SetupInfoTemp.F4ChannelNumber picks the register
''' map: 0 selects one set of two-register floats, 1 to 3 selects single scaled integer registers,
''' and other values select a second float set. Each exchange defines a request, calls UpdateOnce,
''' busy-waits on IsBusy up to MainStartup.TimeoutCount passes, then checks GetResult before reading
''' back into a label. ControlMain.CommError is shared state that a timeout sets and a wait that
''' ends early clears. Tabs are shown, hidden and titled through GroupBoxShim wrappers.
''' </summary>
Public Class Alarm1
    ''' <summary>
    ''' Modbus control created with the form; every handler passes it to SelectForm.Used and then
    ''' uses slot 0 for each request, so only one request is defined at a time and each new Preset
    ''' or Read call replaces the previous definition.
    ''' </summary>
    Dim ComPort As AxMbaxp = New AxMbaxp
    ''' <summary>
    ''' Read for its CommError flag, which every wait loop below both tests and sets, and for
    ''' F4AlarmDivisor1 and F4AlarmDivisor2, which scale alarm 1 and alarm 2 setpoints on the
    ''' integer register map.
    ''' </summary>
    Dim ControlMain As Main1
    ''' <summary>
    ''' Supplies everything that picks registers and labels: F4ChannelNumber chooses the map,
    ''' NetworkAddr is the slave address on every request, RuiOffset shifts some addresses, and the
    ''' AlarmUsed, AlarmButton and AlarmText values drive tab visibility, tab titles and audit text.
    ''' </summary>
    Dim SetupInfoTemp As SetupInfo
    ''' <summary>
    ''' Public field that is passed to SelectForm.Used along with the private fields; nothing else
    ''' in this class reads it.
    ''' </summary>
    Public Control As Control1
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
    ''' <summary>
    ''' Starts empty and is only ever handed to SelectForm.Used; this class never reads it
    ''' afterwards.
    ''' </summary>
    Dim FileName As String = ""
    Dim PMSetupEdit As PMSetupEdit
    Dim DataLogSettingsTemp As DataLogSettings
    ''' <summary>
    ''' Holds the label text as it stood before an edit, so AddAudit.Controller can log an old value
    ''' beside the new one; it is overwritten at the start of every setpoint edit.
    ''' </summary>
    Dim TempValue As String = ""
    Dim Variables As Variables
    Dim PidSets As PidSets
    Dim Tolerance As Tolerance
    Dim Analog As Analog
    Dim Database As Database
    Dim ReportSettingsTemp As ReportMgr

    ''' <summary>
    ''' Backing fields for the AlarmGrpBx properties; each stays Nothing until its property is first
    ''' read, and then the same wrapper is returned for the life of the form.
    ''' </summary>
    Private _alarmGrpBx1Shim As GroupBoxShim
    Private _alarmGrpBx2Shim As GroupBoxShim
    Private _alarmGrpBx3Shim As GroupBoxShim
    Private _alarmGrpBx4Shim As GroupBoxShim

    ''' <summary>
    ''' Created lazily so the wrapper is built only once the designer has created TabPage1,
    ''' AlarmPanel1 and AlarmTabControl; reading it earlier than InitializeComponent would capture
    ''' Nothing references.
    ''' </summary>
    Friend ReadOnly Property AlarmGrpBx1 As GroupBoxShim
        Get
            If _alarmGrpBx1Shim Is Nothing Then
                _alarmGrpBx1Shim = New GroupBoxShim(TabPage1, AlarmPanel1, AlarmTabControl)
            End If
            Return _alarmGrpBx1Shim
        End Get
    End Property

    ''' <summary>
    ''' Same lazy pattern as AlarmGrpBx1, bound to TabPage2 and AlarmPanel2 in the shared
    ''' AlarmTabControl.
    ''' </summary>
    Friend ReadOnly Property AlarmGrpBx2 As GroupBoxShim
        Get
            If _alarmGrpBx2Shim Is Nothing Then
                _alarmGrpBx2Shim = New GroupBoxShim(TabPage2, AlarmPanel2, AlarmTabControl)
            End If
            Return _alarmGrpBx2Shim
        End Get
    End Property

    ''' <summary>
    ''' Same lazy pattern, bound to TabPage3 and AlarmPanel3; the load handler hides this tab on the
    ''' integer register map.
    ''' </summary>
    Friend ReadOnly Property AlarmGrpBx3 As GroupBoxShim
        Get
            If _alarmGrpBx3Shim Is Nothing Then
                _alarmGrpBx3Shim = New GroupBoxShim(TabPage3, AlarmPanel3, AlarmTabControl)
            End If
            Return _alarmGrpBx3Shim
        End Get
    End Property

    ''' <summary>
    ''' Same lazy pattern, bound to TabPage4 and AlarmPanel4; it is hidden together with alarm 3
    ''' when F4ChannelNumber is 1 to 3.
    ''' </summary>
    Friend ReadOnly Property AlarmGrpBx4 As GroupBoxShim
        Get
            If _alarmGrpBx4Shim Is Nothing Then
                _alarmGrpBx4Shim = New GroupBoxShim(TabPage4, AlarmPanel4, AlarmTabControl)
            End If
            Return _alarmGrpBx4Shim
        End Get
    End Property

    ''' <summary>
    ''' Closes the dialog without sending anything to the controller; every write has already been
    ''' sent by the button that made it.
    ''' </summary>
    Private Sub ReturnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturnBtn.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Sets up the dialog before it is shown: theme, optional scaling, shared fields, then which
    ''' alarm tabs appear and what they are titled. The whole body sits in a Try with an empty
    ''' Catch, so an exception at any step ends the handler silently and leaves every later step
    ''' undone, for example tabs keeping their designer titles.
    ''' </summary>
    Private Sub Alarm1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' ✅ UPDATE THEME BEFORE USING ANY COLORS
            ThemeManager.ApplyTheme(Me)

            ' Scaling runs unless the reported OS version is major 6 minor 1 or
            ' MainStartup.Menus.DisplayScale is True; with version 10.0 and DisplayScale False,
            ' FormScaler.ScaleForm is called once here.
            Dim osInfo As OperatingSystem = Environment.OSVersion
            Dim versionInfo As System.Version = osInfo.Version
            If Not ((versionInfo.Major = 6 And versionInfo.Minor = 1) Or (MainStartup.Menus.DisplayScale = True)) Then
                FormScaler.ScaleForm(Me)
            End If

            ' Must run before the visibility checks below, because SetupInfoTemp is only read
            ' after this call and nothing else in the class assigns it.
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                            ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, _
                            Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' Every tab is removed first so the checks below start from an empty tab strip; each
            ' later Visible = True re-adds a page at the end of the strip.
            AlarmGrpBx1.Visible = False
            AlarmGrpBx2.Visible = False
            AlarmGrpBx3.Visible = False
            AlarmGrpBx4.Visible = False
            ' Adds a tab for each alarm flagged as used; with AlarmUsed1 and AlarmUsed3 True and
            ' the others False, the strip shows Alarm 1 then Alarm 3.
            If SetupInfoTemp.AlarmUsed1 = True Then
                AlarmGrpBx1.Visible = True
            End If
            If SetupInfoTemp.AlarmUsed2 = True Then
                AlarmGrpBx2.Visible = True
            End If
            If SetupInfoTemp.AlarmUsed3 = True Then
                AlarmGrpBx3.Visible = True
            End If
            If SetupInfoTemp.AlarmUsed4 = True Then
                AlarmGrpBx4.Visible = True
            End If
            ' With F4ChannelNumber 1, 2 or 3, alarms 3 and 4 are removed even if flagged as used
            ' above, because the setpoint handlers on that map address only alarm 1 and 2
            ' registers; zero and values of 4 or more leave them alone.
            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                'F4 Case
                AlarmGrpBx3.Visible = False
                AlarmGrpBx4.Visible = False
            End If
            ' These run after the F4 check and can re-add alarm 1 or 2 after it was left out.
            ' Since re-adding appends, AlarmUsed1 False, AlarmUsed2 True and AlarmButton1 "Used"
            ' give the order Alarm 2, Alarm 1.
            If SetupInfoTemp.AlarmButton1 = "Used" Then
                AlarmGrpBx1.Visible = True
            End If
            If SetupInfoTemp.AlarmButton2 = "Used" Then
                AlarmGrpBx2.Visible = True
            End If
            ' Custom titles replace both the tab caption and the panel title through the shim; an
            ' empty or Nothing text keeps the designer title such as "Alarm 1". Hidden tabs are
            ' still renamed, so a later Visible = True shows the custom title.
            If Not String.IsNullOrEmpty(SetupInfoTemp.AlarmText1) Then
                AlarmGrpBx1.Text = SetupInfoTemp.AlarmText1
            End If
            If Not String.IsNullOrEmpty(SetupInfoTemp.AlarmText2) Then
                AlarmGrpBx2.Text = SetupInfoTemp.AlarmText2
            End If
            If Not String.IsNullOrEmpty(SetupInfoTemp.AlarmText3) Then
                AlarmGrpBx3.Text = SetupInfoTemp.AlarmText3
            End If
            If Not String.IsNullOrEmpty(SetupInfoTemp.AlarmText4) Then
                AlarmGrpBx4.Text = SetupInfoTemp.AlarmText4
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Edits alarm 1's low setpoint: take a number from the on-screen keypad, write it to the
    ''' register for the active map, and on a zero result read it back into LowAlarmLabel1. Leaving
    ''' the keypad empty ends the handler with nothing sent.
    ''' </summary>
    Private Sub LowAlarm1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LowAlarm1.Click
        Dim Buffer1 As Single
        Dim tempStr As String
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                            ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)  'Security Authentication
        ' Cleared before the keypad opens so that text left from a previous entry cannot be
        ' mistaken for new input; an empty display after the dialog closes is the abort signal
        ' tested below.
        Keyboard1.Display1.Text = ""

        ' Modal, so nothing below runs until the keypad closes; the entered text is then read
        ' straight from its Display1 control.
        Keyboard1.ShowDialog()

        tempStr = Keyboard1.Display1.Text
        ' Captured before any write so the audit entry can show the value the label held before
        ' this edit.
        TempValue = LowAlarmLabel1.Text
        ' Non-numeric text such as "abc" clears the keypad display, so the abort case below is
        ' taken and nothing is written. Parsing uses the current culture's
        ' number format.
        If Not Single.TryParse(tempStr, Buffer1) Then Keyboard1.Display1.Text = ""

        ' Compares the keypad text, not the parsed number, so an empty entry, or one cleared
        ' above because it did not parse, aborts.
        Select Case Keyboard1.Display1.Text
            Case "" 'abort
                Keyboard1.Dispose()
            Case Else
                ' F4ChannelNumber 0 uses the two-register float map; alarm 1 low sits at 1336 and
                ' high at 1334, and each later alarm is 100 registers further on.
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    ' Defines slot 0 as a two-register write starting at 1336 to NetworkAddr;
                    ' nothing is sent until UpdateOnce, and the Float assignment below fills the
                    ' data.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1336, 2, MainStartup.UpdateRate0)
                    ' Stores the Single into slot 0's first two registers so the controller
                    ' receives the value as one 32-bit float.
                    ComPort.Float(0, 0) = Buffer1
                    ' Sends the defined request once; completion is detected only by polling
                    ' IsBusy below, so the code after the loop must not assume the exchange has
                    ' finished.
                    ComPort.UpdateOnce(0)
                    Dim loopcounter0 As Integer = 0
                    ' Busy-wait with no sleep and no message pumping, counting passes until IsBusy
                    ' clears, the count reaches MainStartup.TimeoutCount, or CommError is already
                    ' True. If CommError is already set on entry, the loop is skipped, the counter
                    ' stays 0, and the check below clears the flag.
                    Do While ComPort.IsBusy(0) And loopcounter0 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter0 += 1
                        ' Fires exactly once per loop: with TimeoutCount 3, the third pass raises
                        ' the counter to 3, shows this message and sets CommError, and the While
                        ' test then fails because 3 is not below 3.
                        If loopcounter0 = MainStartup.TimeoutCount Then
                            MessageBox.Show("139-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    ' A wait that ended before the limit clears CommError; a timeout leaves it
                    ' True, which makes the next wait in any handler skip its polling.
                    If (loopcounter0 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    ' The read-back runs only when slot 0 reports result 0; any other result,
                    ' including one from a timed-out request, leaves LowAlarmLabel1 showing its
                    ' old text.
                    If ComPort.GetResult(0) = 0 Then
                        ' Redefines slot 0 as a read of the same two registers, so the label
                        ' reflects what the controller holds rather than what was typed.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1336, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim loopcounter1 As Integer = 0
                        Do While ComPort.IsBusy(0) And loopcounter1 < MainStartup.TimeoutCount And Not ControlMain.CommError
                            loopcounter1 += 1
                            If loopcounter1 = MainStartup.TimeoutCount Then
                                MessageBox.Show("140-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If (loopcounter1 < MainStartup.TimeoutCount) Then
                            ControlMain.CommError = False
                        End If
                        ' One decimal place: a read-back of 12.345 shows "12.3", using the current
                        ' culture's decimal separator.
                        LowAlarmLabel1.Text = String.Format("{0:0.0}", ComPort.Float(0, 0))
                    End If

                ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                    ' Integer map used when F4ChannelNumber is 1 to 3: alarm 1 low is the single
                    ' register 302 and high is 303, alarm 2 uses 321 and 322.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 302, MainStartup.UpdateRate0)
                    ' The typed value is multiplied by F4AlarmDivisor1 and rounded to a Short:
                    ' with divisor 10, 12.34 becomes 123.4 and is sent as 123. Rounding takes
                    ' halves to the even integer, and a result outside -32768 to 32767, for
                    ' example 4000 with divisor 10, is reported and nothing is sent.
                    Dim Scaled1 As Double = Math.Round(Buffer1 * ControlMain.F4AlarmDivisor1)
                    If Not (Scaled1 >= Short.MinValue And Scaled1 <= Short.MaxValue) Then
                        MessageBox.Show("Setpoint out of range")
                        Keyboard1.Dispose()
                        Exit Sub
                    End If
                    ComPort.Register(0, 0) = CShort(Scaled1)
                    ComPort.UpdateOnce(0)
                    Dim loopcounter2 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter2 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter2 += 1
                        If loopcounter2 = MainStartup.TimeoutCount Then
                            MessageBox.Show("141-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter2 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    If ComPort.GetResult(0) = 0 Then
                        ' Reads back one register, because on this map the setpoint is a single
                        ' scaled integer rather than a two-register float.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 302, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim loopcounter3 As Integer = 0
                        Do While ComPort.IsBusy(0) And loopcounter3 < MainStartup.TimeoutCount And Not ControlMain.CommError
                            loopcounter3 += 1
                            If loopcounter3 = MainStartup.TimeoutCount Then
                                MessageBox.Show("142-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If (loopcounter3 < MainStartup.TimeoutCount) Then
                            ControlMain.CommError = False
                        End If
                        ' Undoes the scaling for display: register 123 with divisor 10 gives 12.3,
                        ' shown as "12.3". A divisor of 0 would give Infinity or NaN here, and the
                        ' label would show that text.
                        LowAlarmLabel1.Text = String.Format("{0:0.0}", CDbl(ComPort.Register(0, 0)) / ControlMain.F4AlarmDivisor1)
                    End If
                Else
                    ' Any F4ChannelNumber that is neither 0 nor 1 to 3 lands here, on the second
                    ' float map: alarm 1 low at 1882, alarm 1 high at 1880 plus RuiOffset, each
                    ' later alarm 60 registers further on.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1882, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Buffer1
                    ComPort.UpdateOnce(0)
                    Dim loopcounter4 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter4 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter4 += 1
                        If loopcounter4 = MainStartup.TimeoutCount Then
                            MessageBox.Show("143-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter4 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If

                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1882, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim loopcounter5 As Integer = 0
                        Do While ComPort.IsBusy(0) And loopcounter5 < MainStartup.TimeoutCount And Not ControlMain.CommError
                            loopcounter5 += 1
                            If loopcounter5 = MainStartup.TimeoutCount Then
                                MessageBox.Show("144-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If (loopcounter5 < MainStartup.TimeoutCount) Then
                            ControlMain.CommError = False
                        End If
                        Dim Setpoint As Double = ComPort.Float(0, 0)
                        ' The label is filled from the read-back float; with a non-zero result
                        ' above, this line is skipped and the label keeps its previous text.
                        LowAlarmLabel1.Text = String.Format("{0:0.0}", ComPort.Float(0, 0))
                    End If
                End If
                ' Logs the old label text and the label text after read-back; if the write or
                ' read-back failed, the label is unchanged and both logged values match.
                AddAudit.Controller(ControlMain, TempValue, LowAlarmLabel1.Text, "Change Low Alarm Setpoint " & SetupInfoTemp.AlarmText1, SetupInfoTemp, DataLogSettingsTemp)
                ' Runs on both exits of the Select so the keypad form is released after every use;
                ' the abort case disposes it as well.
                Keyboard1.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Alarm 2 low setpoint; the same sequence as alarm 1 low, with registers 1436 on the float
    ''' map, 321 on the integer map scaled by F4AlarmDivisor2, and 1942 on the second float map.
    ''' </summary>
    Private Sub LowAlarm2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LowAlarm2.Click
        Dim Buffer2 As Single
        Dim tempStr As String
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                        ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' Cleared for the same reason as in the alarm 1 handler: an empty display after the keypad
        ' closes means abort.
        Keyboard1.Display1.Text = ""

        Keyboard1.ShowDialog()
        tempStr = Keyboard1.Display1.Text
        TempValue = LowAlarmLabel2.Text
        ' Non-numeric text clears the keypad display, so the abort case below is taken.
        If Not Single.TryParse(tempStr, Buffer2) Then Keyboard1.Display1.Text = ""

        Select Case Keyboard1.Display1.Text
            Case "" 'abort
                Keyboard1.Dispose()
            Case Else
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    ' 1436 is the alarm 1 register 1336 plus 100, following the spacing of the
                    ' first float map.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1436, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Buffer2
                    ComPort.UpdateOnce(0)
                    Dim loopcounter0 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter0 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter0 += 1
                        If loopcounter0 = MainStartup.TimeoutCount Then
                            MessageBox.Show("145-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter0 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    ' Read-back is gated on a zero result from the write, so after a timeout the
                    ' label keeps the value it showed before the edit.
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1436, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim loopcounter1 As Integer = 0
                        Do While ComPort.IsBusy(0) And loopcounter1 < MainStartup.TimeoutCount And Not ControlMain.CommError
                            loopcounter1 += 1
                            If loopcounter1 = MainStartup.TimeoutCount Then
                                MessageBox.Show("146-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If (loopcounter1 < MainStartup.TimeoutCount) Then
                            ControlMain.CommError = False
                        End If
                        LowAlarmLabel2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0))
                    End If
                ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                    ' Single-register write on the integer map; 321 sits 19 above alarm 1's 302.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 321, MainStartup.UpdateRate0)
                    ' Scaled with alarm 2's own divisor: divisor 100 and an entry of 5.5 send 550,
                    ' and the read-back 550 / 100 shows "5.5".
                    Dim Scaled2 As Double = Math.Round(Buffer2 * ControlMain.F4AlarmDivisor2)
                    If Not (Scaled2 >= Short.MinValue And Scaled2 <= Short.MaxValue) Then
                        MessageBox.Show("Setpoint out of range")
                        Keyboard1.Dispose()
                        Exit Sub
                    End If
                    ComPort.Register(0, 0) = CShort(Scaled2)
                    ComPort.UpdateOnce(0)
                    Dim loopcounter2 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter2 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter2 += 1
                        If loopcounter2 = MainStartup.TimeoutCount Then
                            MessageBox.Show("147-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter2 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 321, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim loopcounter3 As Integer = 0
                        Do While ComPort.IsBusy(0) And loopcounter3 < MainStartup.TimeoutCount And Not ControlMain.CommError
                            loopcounter3 += 1
                            If loopcounter3 = MainStartup.TimeoutCount Then
                                MessageBox.Show("148-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If (loopcounter3 < MainStartup.TimeoutCount) Then
                            ControlMain.CommError = False
                        End If
                        ' Divides by F4AlarmDivisor2, the same divisor used for the write, so a
                        ' value that survives rounding shows as typed.
                        LowAlarmLabel2.Text = String.Format("{0:0.0}", CDbl(ComPort.Register(0, 0)) / ControlMain.F4AlarmDivisor2)
                    End If
                Else
                    ' 1942 is alarm 1's 1882 plus 60, following the second float map's spacing.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1942, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Buffer2
                    ComPort.UpdateOnce(0)
                    Dim loopcounter4 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter4 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter4 += 1
                        If loopcounter4 = MainStartup.TimeoutCount Then
                            MessageBox.Show("149-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter4 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1942, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim loopcounter5 As Integer = 0
                        Do While ComPort.IsBusy(0) And loopcounter5 < MainStartup.TimeoutCount And Not ControlMain.CommError
                            loopcounter5 += 1
                            If loopcounter5 = MainStartup.TimeoutCount Then
                                MessageBox.Show("150-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If (loopcounter5 < MainStartup.TimeoutCount) Then
                            ControlMain.CommError = False
                        End If
                        LowAlarmLabel2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0))
                    End If
                End If
                ' Writes the audit entry with alarm 2's custom text appended to the action
                ' name, so an empty AlarmText2 leaves just "Change Low Alarm Setpoint ".
                AddAudit.Controller(ControlMain, TempValue, LowAlarmLabel2.Text, "Change Low Alarm Setpoint " & SetupInfoTemp.AlarmText2, SetupInfoTemp, DataLogSettingsTemp)
                Keyboard1.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Alarm 3 low setpoint; F4ChannelNumber 0 uses register 1536 and any other value register
    ''' 2002, because the load handler hides this tab on the 1 to 3 map.
    ''' </summary>
    Private Sub AlarmLow3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LowAlarm3.Click
        Dim Buffer3 As Single
        Dim tempStr As String
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                        ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        ' Read after the keypad closes, which gives the same old value as reading before, since
        ' the keypad does not touch the label.
        TempValue = LowAlarmLabel3.Text
        tempStr = Keyboard1.Display1.Text
        If Not Single.TryParse(tempStr, Buffer3) Then Keyboard1.Display1.Text = ""

        Select Case Keyboard1.Display1.Text
            Case "" 'abort
                Keyboard1.Dispose()
            Case Else
                ' The request is chosen first and the float data is set once below, so both
                ' branches share one write and wait sequence.
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1536, 2, MainStartup.UpdateRate0)
                Else
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 2002, 2, 2002)
                End If
                ' Fills slot 0 with the Single regardless of which register block was defined
                ' above.
                ComPort.Float(0, 0) = Buffer3
                ComPort.UpdateOnce(0)
                Dim loopcounter0 As Integer = 0
                Do While ComPort.IsBusy(0) And loopcounter0 < MainStartup.TimeoutCount And Not ControlMain.CommError
                    loopcounter0 += 1
                    If loopcounter0 = MainStartup.TimeoutCount Then
                        MessageBox.Show("151-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                If (loopcounter0 < MainStartup.TimeoutCount) Then
                    ControlMain.CommError = False
                End If
                ' A zero result leads to the second exchange and the label update; otherwise the
                ' label keeps its old text, but the audit below still runs.
                If ComPort.GetResult(0) = 0 Then
                    ' Redefines slot 0 as a read of the same register pair before the second UpdateOnce;
                    ' the label is then filled from slot 0's float after that exchange.
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1536, 2, MainStartup.UpdateRate0)
                    Else
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 2002, 2, 2002)
                    End If
                    ComPort.UpdateOnce(0)
                    Dim loopcounter1 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter1 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter1 += 1
                        If loopcounter1 = MainStartup.TimeoutCount Then
                            MessageBox.Show("152-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter1 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    ' Formatted to one decimal, so a stored 7.25 shows "7.2" or "7.3" depending on
                    ' how the float formats under the current culture.
                    LowAlarmLabel3.Text = String.Format("{0:0.0}", ComPort.Float(0, 0))
                End If
                ' Runs after both the success and failure paths, so a failed write is logged with
                ' identical old and new text.
                AddAudit.Controller(ControlMain, TempValue, LowAlarmLabel3.Text, "Change Low Alarm Setpoint " & SetupInfoTemp.AlarmText3, SetupInfoTemp, _
                                    DataLogSettingsTemp)
                Keyboard1.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Alarm 4 low setpoint; the same structure as alarm 3, with register 1636 on the first float
    ''' map (1336 plus 3 × 100) and 2062 on the second (1882 plus 3 × 60).
    ''' </summary>
    Private Sub LowAlarm4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LowAlarm4.Click
        Dim Buffer4 As Single
        Dim tempStr As String
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                        ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        TempValue = LowAlarmLabel4.Text
        tempStr = Keyboard1.Display1.Text
        ' Non-numeric input clears the keypad display, so the abort case below is taken.
        If Not Single.TryParse(tempStr, Buffer4) Then Keyboard1.Display1.Text = ""

        Select Case Keyboard1.Display1.Text
            Case "" 'abort
                Keyboard1.Dispose()
            Case Else
                ' F4ChannelNumber 0 uses register 1636 and any other value register 2062.
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1636, 2, MainStartup.UpdateRate0)
                Else
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 2062, 2, 2002)
                End If
                ComPort.Float(0, 0) = Buffer4
                ComPort.UpdateOnce(0)
                Dim loopcounter0 As Integer = 0
                Do While ComPort.IsBusy(0) And loopcounter0 < MainStartup.TimeoutCount And Not ControlMain.CommError
                    loopcounter0 += 1
                    If loopcounter0 = MainStartup.TimeoutCount Then
                        MessageBox.Show("153-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                If (loopcounter0 < MainStartup.TimeoutCount) Then
                    ControlMain.CommError = False
                End If
                ' The label update and second exchange depend on a zero result from the first
                ' exchange.
                If ComPort.GetResult(0) = 0 Then
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1636, 2, MainStartup.UpdateRate0)
                    Else
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 2062, 2, 2002)
                    End If
                    ComPort.UpdateOnce(0)
                    Dim loopcounter1 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter1 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter1 += 1
                        If loopcounter1 = MainStartup.TimeoutCount Then
                            MessageBox.Show("154-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter1 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    LowAlarmLabel4.Text = String.Format("{0:0.0}", ComPort.Float(0, 0))
                End If
                ' Logged whether or not the exchange succeeded; on failure the old and new values
                ' in the entry are the same label text.
                AddAudit.Controller(ControlMain, TempValue, LowAlarmLabel4.Text, "Change Low Alarm Setpoint " & SetupInfoTemp.AlarmText4, SetupInfoTemp, DataLogSettingsTemp)
                Keyboard1.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Alarm 1 high setpoint; mirrors the low handler on registers 1334, 303 and 1880 plus
    ''' RuiOffset, and differs in recording the audit entry after whichever branch ran.
    ''' </summary>
    Private Sub HighAlarm1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HighAlarm1.Click
        Dim Buffer1 As Single
        Dim tempStr As String
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                        ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()

        ' Read before TempValue so the old label value and the new entry are both captured before
        ' anything is sent.
        tempStr = Keyboard1.Display1.Text
        TempValue = HighAlarmLabel1.Text
        ' An unparsable entry clears the keypad display, so the abort case below is taken.
        If Not Single.TryParse(tempStr, Buffer1) Then Keyboard1.Display1.Text = ""

        Select Case Keyboard1.Display1.Text
            Case "" 'abort
                Keyboard1.Dispose()
            Case Else
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    ' 1334 sits two registers below the low setpoint's 1336, so each alarm's high
                    ' and low floats occupy four consecutive registers.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1334, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Buffer1
                    ComPort.UpdateOnce(0)
                    Dim loopcounter0 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter0 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter0 += 1
                        If loopcounter0 = MainStartup.TimeoutCount Then
                            MessageBox.Show("154-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter0 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    ' Read-back only after a zero result from the write; otherwise HighAlarmLabel1
                    ' keeps its old text.
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1334, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim loopcounter1 As Integer = 0
                        Do While ComPort.IsBusy(0) And loopcounter1 < MainStartup.TimeoutCount And Not ControlMain.CommError
                            loopcounter1 += 1
                            If loopcounter1 = MainStartup.TimeoutCount Then
                                MessageBox.Show("155-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If (loopcounter1 < MainStartup.TimeoutCount) Then
                            ControlMain.CommError = False
                        End If
                        HighAlarmLabel1.Text = String.Format("{0:0.0}", ComPort.Float(0, 0))
                    End If
                ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 303, MainStartup.UpdateRate0)
                    ' Scaled by F4AlarmDivisor1 like the low setpoint: divisor 10 and 150 send
                    ' 1500; 3300 with divisor 10 exceeds the Short range and is reported unsent.
                    Dim Scaled1 As Double = Math.Round(Buffer1 * ControlMain.F4AlarmDivisor1)
                    If Not (Scaled1 >= Short.MinValue And Scaled1 <= Short.MaxValue) Then
                        MessageBox.Show("Setpoint out of range")
                        Keyboard1.Dispose()
                        Exit Sub
                    End If
                    ComPort.Register(0, 0) = CShort(Scaled1)
                    ComPort.UpdateOnce(0)
                    Dim loopcounter2 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter2 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter2 += 1
                        If loopcounter2 = MainStartup.TimeoutCount Then
                            MessageBox.Show("156-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter2 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 303, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim loopcounter3 As Integer = 0
                        Do While ComPort.IsBusy(0) And loopcounter3 < MainStartup.TimeoutCount And Not ControlMain.CommError
                            loopcounter3 += 1
                            If loopcounter3 = MainStartup.TimeoutCount Then
                                MessageBox.Show("157-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If (loopcounter3 < MainStartup.TimeoutCount) Then
                            ControlMain.CommError = False
                        End If
                        ' Register 1500 with divisor 10 displays as "150.0".
                        HighAlarmLabel1.Text = String.Format("{0:0.0}", CDbl(ComPort.Register(0, 0)) / ControlMain.F4AlarmDivisor1)
                    End If
                Else
                    ' The address moves with RuiOffset: offset 0 gives 1880, offset 300 gives
                    ' 2180; the read-back below adds the same offset so it reads what was written.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1880 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Buffer1
                    ComPort.UpdateOnce(0)
                    Dim loopcounter4 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter4 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter4 += 1
                        If loopcounter4 = MainStartup.TimeoutCount Then
                            MessageBox.Show("158-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter4 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1880 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim loopcounter5 As Integer = 0
                        Do While ComPort.IsBusy(0) And loopcounter5 < MainStartup.TimeoutCount And Not ControlMain.CommError
                            loopcounter5 += 1
                            If loopcounter5 = MainStartup.TimeoutCount Then
                                MessageBox.Show("159-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If (loopcounter5 < MainStartup.TimeoutCount) Then
                            ControlMain.CommError = False
                        End If
                        HighAlarmLabel1.Text = String.Format("{0:0.0}", ComPort.Float(0, 0))
                    End If
                End If
                ' Placed after the whole If block, so every map records an audit entry for the
                ' high setpoint using the label text after read-back.
                AddAudit.Controller(ControlMain, TempValue, HighAlarmLabel1.Text, "Change High Alarm Setpoint " & SetupInfoTemp.AlarmText1, SetupInfoTemp, _
                                   DataLogSettingsTemp)
                Keyboard1.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Alarm 2 high setpoint; registers 1434, 322 scaled by F4AlarmDivisor2, or 1940 plus
    ''' RuiOffset.
    ''' </summary>
    Private Sub HighAlarm2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HighAlarm2.Click
        Dim Buffer2 As Single
        Dim tempStr As String
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                        ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' Captured before the keypad opens; the label is not changed by the keypad, so this
        ' matches the value read after it closes.
        TempValue = HighAlarmLabel2.Text
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()

        tempStr = Keyboard1.Display1.Text
        ' A failed parse clears the keypad display, so the abort case below is taken.
        If Not Single.TryParse(tempStr, Buffer2) Then Keyboard1.Display1.Text = ""

        Select Case Keyboard1.Display1.Text
            Case "" 'abort
                Keyboard1.Dispose()
            Case Else 'set
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    ' 1434 is 1334 plus 100, alarm 2's slot on the first float map.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1434, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Buffer2
                    ComPort.UpdateOnce(0)
                    Dim loopcounter0 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter0 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter0 += 1
                        If loopcounter0 = MainStartup.TimeoutCount Then
                            MessageBox.Show("160-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter0 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    ' A non-zero result skips the read-back and leaves HighAlarmLabel2 as it was.
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1434, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim loopcounter1 As Integer = 0
                        Do While ComPort.IsBusy(0) And loopcounter1 < MainStartup.TimeoutCount And Not ControlMain.CommError
                            loopcounter1 += 1
                            If loopcounter1 = MainStartup.TimeoutCount Then
                                MessageBox.Show("161-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If (loopcounter1 < MainStartup.TimeoutCount) Then
                            ControlMain.CommError = False
                        End If
                        HighAlarmLabel2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0))
                    End If
                ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                    ' 322 sits one register after alarm 2's low register 321 on the integer map.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 322, MainStartup.UpdateRate0)
                    Dim Scaled2 As Double = Math.Round(Buffer2 * ControlMain.F4AlarmDivisor2)
                    If Not (Scaled2 >= Short.MinValue And Scaled2 <= Short.MaxValue) Then
                        MessageBox.Show("Setpoint out of range")
                        Keyboard1.Dispose()
                        Exit Sub
                    End If
                    ComPort.Register(0, 0) = CShort(Scaled2)
                    ComPort.UpdateOnce(0)
                    Dim loopcounter2 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter2 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter2 += 1
                        If loopcounter2 = MainStartup.TimeoutCount Then
                            MessageBox.Show("162-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter2 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 322, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim loopcounter3 As Integer = 0
                        Do While ComPort.IsBusy(0) And loopcounter3 < MainStartup.TimeoutCount And Not ControlMain.CommError
                            loopcounter3 += 1
                            If loopcounter3 = MainStartup.TimeoutCount Then
                                MessageBox.Show("167-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If (loopcounter3 < MainStartup.TimeoutCount) Then
                            ControlMain.CommError = False
                        End If
                        ' Divides by F4AlarmDivisor2 to undo the scaling done before the write.
                        HighAlarmLabel2.Text = String.Format("{0:0.0}", CDbl(ComPort.Register(0, 0)) / ControlMain.F4AlarmDivisor2)
                    End If
                Else
                    ' 1940 plus RuiOffset is alarm 1's 1880 plus 60; offset 20 would give 1960.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1940 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = Buffer2
                    ComPort.UpdateOnce(0)
                    Dim loopcounter4 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter4 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter4 += 1
                        If loopcounter4 = MainStartup.TimeoutCount Then
                            MessageBox.Show("168-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter4 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    If ComPort.GetResult(0) = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1940 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim loopcounter5 As Integer = 0
                        Do While ComPort.IsBusy(0) And loopcounter5 < MainStartup.TimeoutCount And Not ControlMain.CommError
                            loopcounter5 += 1
                            If loopcounter5 = MainStartup.TimeoutCount Then
                                MessageBox.Show("169-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If (loopcounter5 < MainStartup.TimeoutCount) Then
                            ControlMain.CommError = False
                        End If
                        HighAlarmLabel2.Text = String.Format("{0:0.0}", ComPort.Float(0, 0))
                    End If

                End If
                ' Logs alarm 2's old and new high value with AlarmText2 appended to the action
                ' name.
                AddAudit.Controller(ControlMain, TempValue, HighAlarmLabel2.Text, "Change High Alarm Setpoint " & SetupInfoTemp.AlarmText2, SetupInfoTemp, _
                                    DataLogSettingsTemp)
                ' Releases the keypad form after whichever branch ran.
                Keyboard1.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Alarm 3 high setpoint; F4ChannelNumber 0 uses 1534 and any other value uses 2000 plus
    ''' RuiOffset, sharing one write and wait sequence.
    ''' </summary>
    Private Sub HighAlarm3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HighAlarm3.Click
        Dim Buffer3 As Single
        Dim tempStr As String
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                        ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        TempValue = HighAlarmLabel3.Text
        tempStr = Keyboard1.Display1.Text
        ' A failed parse clears the keypad display, so the abort case below is taken.
        If Not Single.TryParse(tempStr, Buffer3) Then Keyboard1.Display1.Text = ""

        Select Case Keyboard1.Display1.Text
            Case "" 'abort
                Keyboard1.Dispose()
            Case Else  'set
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1534, 2, MainStartup.UpdateRate0)
                Else
                    ' 2000 plus RuiOffset is 1880 plus 2 × 60, alarm 3's place on the second float
                    ' map.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 2000 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                End If
                ' The float is set once after the address is chosen, so both maps send the same
                ' typed value.
                ComPort.Float(0, 0) = Buffer3
                ComPort.UpdateOnce(0)
                Dim loopcounter0 As Integer = 0
                Do While ComPort.IsBusy(0) And loopcounter0 < MainStartup.TimeoutCount And Not ControlMain.CommError
                    loopcounter0 += 1
                    If loopcounter0 = MainStartup.TimeoutCount Then
                        MessageBox.Show("170-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                If (loopcounter0 < MainStartup.TimeoutCount) Then
                    ControlMain.CommError = False
                End If
                ' The second exchange and the label update run only after a zero result.
                If ComPort.GetResult(0) = 0 Then
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1534, 2, MainStartup.UpdateRate0)
                    Else
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 2000 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    End If
                    ComPort.UpdateOnce(0)
                    Dim loopcounter1 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter1 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter1 += 1
                        If loopcounter1 = MainStartup.TimeoutCount Then
                            MessageBox.Show("171-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter1 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    ' Shows the float held in slot 0 after the second exchange, formatted to one
                    ' decimal.
                    HighAlarmLabel3.Text = String.Format("{0:0.0}", ComPort.Float(0, 0))
                End If
                ' Logged whether or not the write succeeded, with AlarmText3 in the action name.
                AddAudit.Controller(ControlMain, TempValue, HighAlarmLabel3.Text, "Change High Alarm Setpoint " & SetupInfoTemp.AlarmText3, SetupInfoTemp, _
                                    DataLogSettingsTemp)
                Keyboard1.Dispose()
        End Select

    End Sub
    ''' <summary>
    ''' Alarm 4 high setpoint; 1634 on the first float map, 2060 plus RuiOffset on the second.
    ''' </summary>
    Private Sub HighAlarm4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HighAlarm4.Click
        Dim Buffer4 As Single
        Dim tempStr As String
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                        ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Keyboard1.Display1.Text = ""

        Keyboard1.ShowDialog()
        TempValue = HighAlarmLabel4.Text
        tempStr = Keyboard1.Display1.Text
        ' Unparsable input clears the keypad display, so the abort case below is taken.
        If Not Single.TryParse(tempStr, Buffer4) Then Keyboard1.Display1.Text = ""

        Select Case Keyboard1.Display1.Text
            Case "" 'abort
                Keyboard1.Dispose()
            Case Else  'set
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1634, 2, MainStartup.UpdateRate0)
                Else
                    ' 2060 plus RuiOffset is 1880 plus 3 × 60; with offset 0 the float occupies
                    ' 2060 and 2061.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 2060 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                End If
                ComPort.Float(0, 0) = Buffer4
                ComPort.UpdateOnce(0)
                Dim loopcounter0 As Integer = 0
                Do While ComPort.IsBusy(0) And loopcounter0 < MainStartup.TimeoutCount And Not ControlMain.CommError
                    loopcounter0 += 1
                    If loopcounter0 = MainStartup.TimeoutCount Then
                        MessageBox.Show("172-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                If (loopcounter0 < MainStartup.TimeoutCount) Then
                    ControlMain.CommError = False
                End If
                ' The second exchange and the label update are gated on a zero result.
                If ComPort.GetResult(0) = 0 Then
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1634, 2, MainStartup.UpdateRate0)
                    Else
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 2060 + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                    End If
                    ComPort.UpdateOnce(0)
                    Dim loopcounter1 As Integer = 0
                    Do While ComPort.IsBusy(0) And loopcounter1 < MainStartup.TimeoutCount And Not ControlMain.CommError
                        loopcounter1 += 1
                        If loopcounter1 = MainStartup.TimeoutCount Then
                            MessageBox.Show("173-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop
                    If (loopcounter1 < MainStartup.TimeoutCount) Then
                        ControlMain.CommError = False
                    End If
                    ' One decimal place, current culture.
                    HighAlarmLabel4.Text = String.Format("{0:0.0}", ComPort.Float(0, 0))
                End If
                ' Records the change with AlarmText4 appended, after success or failure alike.
                AddAudit.Controller(ControlMain, TempValue, HighAlarmLabel4.Text, "Change High Alarm Setpoint " & SetupInfoTemp.AlarmText4, SetupInfoTemp, _
                                    DataLogSettingsTemp)
                Keyboard1.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Resets alarm 4: optional re-login, an audit entry, then a single-register write of a fixed
    ''' value, with no read-back afterwards.
    ''' </summary>
    Private Sub ResetAlarm4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetAlarm4.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                                          ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                                          Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' When ReAuthenticationCkBx is set, the operator must pass the login dialog; its result is
        ' checked below.
        If MainStartup.Menus.ReAuthenticationCkBx = True Then
            Login1.ShowDialog()
        End If

        ' And binds tighter than Or, so this reads as (login OK and LoginFlag True) or
        ' re-authentication off. With re-authentication off the reset proceeds even though Login1
        ' was never shown; with it on, a cancelled login or a False LoginFlag skips the reset.
        If Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then
            ' The audit entry is written before the register write and does not depend on its
            ' result, and "NA" fills both value fields because a reset has no setpoint.
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Alarm " & SetupInfoTemp.AlarmText4, SetupInfoTemp, DataLogSettingsTemp)
            ' Map 0 writes 129 to 1652; every other F4ChannelNumber writes 1003 to 2084 plus
            ' RuiOffset. Alarm 4 has no integer-map branch because its tab is hidden on that map.
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 1652, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = 129
            Else
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 2084 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = 1003
            End If
            ' Sends the reset once; the loop below only waits for completion and reports a
            ' timeout, with no GetResult check and no read-back.
            ComPort.UpdateOnce(0)
            Dim loopcounter As Integer = 0
            Do While ComPort.IsBusy(0) And loopcounter < MainStartup.TimeoutCount And Not ControlMain.CommError
                loopcounter += 1
                If loopcounter = MainStartup.TimeoutCount Then
                    MessageBox.Show("174-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                    ControlMain.CommError = True
                End If
            Loop
            ' Same flag rule as the setpoint handlers: an early finish clears CommError, a timeout
            ' leaves it set.
            If (loopcounter < MainStartup.TimeoutCount) Then
                ControlMain.CommError = False
            End If
            ' Login1 is disposed on both branches, including when re-authentication was off and it
            ' was never shown.
            Login1.Dispose()
        Else
            Login1.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Resets alarm 1, the only reset with all three maps: 129 to 1352, 1 to 312 on the integer
    ''' map, or 1003 to 1904 plus RuiOffset.
    ''' </summary>
    Private Sub ResetAlarm1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetAlarm1.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                        ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' The login prompt appears only when ReAuthenticationCkBx is True.
        If MainStartup.Menus.ReAuthenticationCkBx = True Then
            Login1.ShowDialog()
        End If

        ' Evaluated as (login OK and LoginFlag) or re-authentication off, so turning
        ' re-authentication off bypasses the login result entirely.
        If Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then
            ' Logged before the write is sent, so a reset that then times out is still in the
            ' audit trail.
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Alarm " & SetupInfoTemp.AlarmText1, SetupInfoTemp, DataLogSettingsTemp)
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 1352, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = 129
            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 312, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = 1
            Else
                ' The second float map's reset register is 1904 plus RuiOffset; with offset 0 that
                ' is 1904, 24 above alarm 1's high setpoint at 1880.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 1904 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = 1003
            End If
            ' One send, then the bounded busy-wait; there is no result check, so a controller
            ' error is not reported here.
            ComPort.UpdateOnce(0)
            Dim loopcounter As Integer = 0
            Do While ComPort.IsBusy(0) And loopcounter < MainStartup.TimeoutCount And Not ControlMain.CommError
                loopcounter += 1
                If loopcounter = MainStartup.TimeoutCount Then
                    MessageBox.Show("175-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                    ControlMain.CommError = True
                End If
            Loop
            If (loopcounter < MainStartup.TimeoutCount) Then
                ControlMain.CommError = False
            End If
            ' The login form is disposed whichever way the condition went.
            Login1.Dispose()
        Else
            Login1.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Resets alarm 2 with the same three-way map: 129 to 1452, 1 to 331, or 1003 to 1964 plus
    ''' RuiOffset, each 100 or 60 registers past alarm 1's, and 331 being 19 past 312.
    ''' </summary>
    Private Sub ResetAlarm2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetAlarm2.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                        ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' Prompts for login only when re-authentication is configured.
        If MainStartup.Menus.ReAuthenticationCkBx = True Then
            Login1.ShowDialog()
        End If

        ' Same precedence as the other resets: (OK and LoginFlag) or re-authentication off.
        If Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then
            ' Audit entry first, with AlarmText2 appended; it is recorded even if the write below
            ' times out.
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Alarm " & SetupInfoTemp.AlarmText2, SetupInfoTemp, DataLogSettingsTemp)
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 1452, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = 129
            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 331, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = 1
            Else
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 1964 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = 1003
            End If
            ' Sent once and waited on with the shared counter and CommError logic, without a
            ' GetResult check.
            ComPort.UpdateOnce(0)
            Dim loopcounter As Integer = 0
            Do While ComPort.IsBusy(0) And loopcounter < MainStartup.TimeoutCount And Not ControlMain.CommError
                loopcounter += 1
                If loopcounter = MainStartup.TimeoutCount Then
                    MessageBox.Show("176-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                    ControlMain.CommError = True
                End If
            Loop
            If (loopcounter < MainStartup.TimeoutCount) Then
                ControlMain.CommError = False
            End If
            ' Disposed on the success path; the Else disposes it too, so the login form never
            ' outlives the click.
            Login1.Dispose()
        Else
            Login1.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Resets alarm 3: 129 to 1552 on map 0, otherwise 1003 to 2024 plus RuiOffset. There is no
    ''' integer-map case because this tab is hidden on that map.
    ''' </summary>
    Private Sub ResetAlarm3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetAlarm3.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Me, Alarm22, FileName, Tune, DataLogSetup, Limit, _
                        ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' Login is required only when ReAuthenticationCkBx is True.
        If MainStartup.Menus.ReAuthenticationCkBx = True Then
            Login1.ShowDialog()
        End If

        ' Proceeds on a successful login with LoginFlag True, or whenever re-authentication is
        ' off.
        If Login1.DialogResult = DialogResult.OK And MainStartup.LoginFlag = True Or MainStartup.Menus.ReAuthenticationCkBx = False Then
            ' Audit precedes the write and does not depend on its outcome.
            AddAudit.Controller(ControlMain, "NA", "NA", "Reset Alarm " & SetupInfoTemp.AlarmText3, SetupInfoTemp, DataLogSettingsTemp)
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 1552, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = 129
            Else
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 2024 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = 1003
            End If
            ' Single send and wait; no result is checked and nothing is read back.
            ComPort.UpdateOnce(0)
            Dim loopcounter As Integer = 0
            Do While ComPort.IsBusy(0) And loopcounter < MainStartup.TimeoutCount And Not ControlMain.CommError
                loopcounter += 1
                If loopcounter = MainStartup.TimeoutCount Then
                    MessageBox.Show("177-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                    ControlMain.CommError = True
                End If
            Loop
            If (loopcounter < MainStartup.TimeoutCount) Then
                ControlMain.CommError = False
            End If

            ' Released after the reset attempt, matching the Else branch below.
            Login1.Dispose()
        Else
            Login1.Dispose()
        End If
    End Sub

    ' Shim: makes TabPage look like GroupBox so existing code compiles + works
    Friend Class GroupBoxShim
        ''' <summary>
        ''' The tab page whose membership in the tab control stands for visibility; the same page
        ''' object is removed and re-added, so its child panel and controls are kept while hidden.
        ''' </summary>
        Private ReadOnly _tabPage As TabPage
        Private ReadOnly _panel As RoundedPanel
        Private ReadOnly _tabControl As TabControl

        ''' <summary>
        ''' Takes the three controls the wrapper maps onto; the properties below dereference them
        ''' without checks, so Nothing here surfaces later as a NullReferenceException.
        ''' </summary>
        Public Sub New(tabPage As TabPage, panel As RoundedPanel, tabControl As TabControl)
            _tabPage = tabPage
            _panel = panel
            _tabControl = tabControl
        End Sub

        ''' <summary>
        ''' Exposes the rounded panel for callers that need panel members the wrapper does not
        ''' forward.
        ''' </summary>
        Public ReadOnly Property Panel As RoundedPanel
            Get
                Return _panel
            End Get
        End Property

        ''' <summary>
        ''' Lets a wrapper be used where a Control is expected by handing over the panel, not the
        ''' tab page; a Nothing wrapper converts to Nothing instead of throwing.
        ''' </summary>
        Public Shared Widening Operator CType(shim As GroupBoxShim) As System.Windows.Forms.Control
            Return If(shim Is Nothing, Nothing, shim._panel)
        End Operator

        ' Visible → show/hide the TabPage
        Public Property Visible As Boolean
            Get
                ' Reports membership in the tab control, not the page's own Visible property, so a
                ' page that is present but not the selected tab still reads as True.
                Return _tabControl.TabPages.Contains(_tabPage)
            End Get
            Set(value As Boolean)
                ' Adding appends at the end of the tab strip, so hiding and re-showing a page can
                ' change tab order; the Contains checks make repeated True or False assignments do
                ' nothing.
                If value Then
                    If Not _tabControl.TabPages.Contains(_tabPage) Then
                        _tabControl.TabPages.Add(_tabPage)
                    End If
                Else
                    If _tabControl.TabPages.Contains(_tabPage) Then
                        _tabControl.TabPages.Remove(_tabPage)
                    End If
                End If
            End Set
        End Property

        ' Text → set both tab title and panel title
        Public Property Text As String
            Get
                ' The tab caption is the source of truth for reads; the panel title is written
                ' alongside it but never read back.
                Return _tabPage.Text
            End Get
            Set(value As String)
                ' Sets both captions so the tab header and the panel's title bar always show the
                ' same text after an assignment here.
                _tabPage.Text = value
                _panel.TitleText = value
            End Set
        End Property

        ''' <summary>
        ''' Forwards to the panel, so the tab page's own background around the panel is not changed.
        ''' </summary>
        Public Property BackColor As Color
            Get
                Return _panel.BackColor
            End Get
            Set(value As Color)
                _panel.BackColor = value
            End Set
        End Property

        ''' <summary>
        ''' Forwards to the panel; child controls that set their own ForeColor in the designer, as
        ''' the labels and buttons here do, keep those colours.
        ''' </summary>
        Public Property ForeColor As Color
            Get
                Return _panel.ForeColor
            End Get
            Set(value As Color)
                _panel.ForeColor = value
            End Set
        End Property

        ''' <summary>
        ''' Disabling the panel disables the buttons inside it, while the tab itself can still be
        ''' selected.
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
