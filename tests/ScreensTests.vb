Imports System.Data
Imports System.Windows.Forms

' The controller panels' jobs, each from the program's own start: a cascade WELVIMEX (with a limit module in its
' slot 2), a PM and an MCT4 added through Add Controller against controller stand-ins, a supervisor and an operator
' made through Security, the supervisor logged in; each job through the panel's menus, buttons and keypad.
Public Class PanelsTests
    Implements IClassFixture(Of PanelsTests.Works)

    Public Class Works
        Implements IDisposable
        Public ReadOnly Person As New Person()
        Public ReadOnly Oven As ControllerStandIn.ModbusController = Person.StandIn("127.0.0.21")
        Public ReadOnly Pm As New ControllerStandIn.ModbusController("127.0.0.22")
        Public ReadOnly Chamber As New ControllerStandIn.ModbusController("127.0.0.23")
        Public ReadOnly Twin As ControllerStandIn.ModbusController = Person.StandIn("127.0.0.24", "F4T1D1AAAAAAAAA") ' two cascade loops
        Public ReadOnly Pair As ControllerStandIn.ModbusController = Person.StandIn("127.0.0.25", "F4T1D1AAAAA2AAA") ' two plain loops
        Public ReadOnly Legacy As ControllerStandIn.ModbusController = Person.StandIn("127.0.0.26") ' a legacy F4's serial server
        Public ReadOnly Main As MainStartup
        Public ReadOnly LoadedProfile As Object ' the oven panel's profile once it first loaded

        Public Sub New()
            ' Profiles 1 and 2 of the WELVIMEX are named "Cure" and "Bake", one character a register.
            For i = 0 To 3
                Oven.Register(1, 16886 + i) = CUShort(AscW("Cure"(i)))
                Oven.Register(1, 16926 + i) = CUShort(AscW("Bake"(i)))
            Next
            Oven.Register(1, 240) = &H3330US ' slot 2 holds a limit module
            Oven.Register(1, 16588) = 2US ' its current profile is profile 2
            Pm.Register(1, 1838) = 30US ' a PM answers its identity register with 30
            Pm.Start()
            Chamber.Start()
            Main = Person.Start()
            Person.AddWelvimex("127.0.0.21", "Oven A")
            Person.AddPM("127.0.0.22", "PM B")
            Person.AddMCT4("127.0.0.23", "Chamber C")
            Person.AddUser("Sue Super", "sue", "Oven#2026", "Supervisor")
            Person.AddUser("Otto Op", "otto", "Oven#2027", "Operator")
            ' Each panel is shown once (a panel loads when first shown, with the logged-out menus), then the
            ' supervisor logs in.
            For Each shown In {MainStartup.ControlMain1, MainStartup.ControlMain2, MainStartup.ControlMain3}
                Person.C(Of TabControl)(Main, "MainTab").SelectedTab = CType(shown.Parent, TabPage)
                Person.Pump(2)
            Next
            LoadedProfile = Person.C(Of ComboBox)(MainStartup.ControlMain1, "ProfileCmBx").SelectedItem
            Person.LogIn("sue", "Oven#2026")
        End Sub

        ' The controllers stop answering and the files the class made go, so the next class starts with none.
        Public Sub Dispose() Implements IDisposable.Dispose
            KillComs.Now()
            For Each controller In {Oven, Pm, Chamber, Twin, Pair, Legacy}
                controller.Dispose()
            Next
            For Each file In IO.Directory.GetFiles(Person.SettingsFolder)
                IO.File.Delete(file)
            Next
            Person.Dispose()
        End Sub
    End Class

    Private ReadOnly Plant As Works
    Private ReadOnly Person As Person

    Public Sub New(plant As Works)
        Me.Plant = plant
        Person = plant.Person
    End Sub

    ' The panel of the controller in slot n, its tab selected.
    Private Function Panel(n As Integer) As Main1
        Dim p = CType(GetType(MainStartup).GetField("ControlMain" & n).GetValue(Nothing), Main1)
        Person.C(Of TabControl)(Plant.Main, "MainTab").SelectedTab = CType(p.Parent, TabPage)
        Person.Pump(1)
        Return p
    End Function

    Private Sub Click(form As Object, button As String)
        Person.C(Of Button)(form, button).PerformClick()
    End Sub

    ' A float as the controller holds it: low word first.
    Private Shared Function Float(controller As ControllerStandIn.ModbusController, address As Integer) As Single
        Return BitConverter.ToSingle(BitConverter.GetBytes(controller.Register(1, address)).Concat(BitConverter.GetBytes(controller.Register(1, address + 1))).ToArray(), 0)
    End Function

    Private Shared Sub SetFloat(controller As ControllerStandIn.ModbusController, address As Integer, value As Single)
        Dim bytes = BitConverter.GetBytes(value)
        controller.Register(1, address) = BitConverter.ToUInt16(bytes, 0)
        controller.Register(1, address + 1) = BitConverter.ToUInt16(bytes, 2)
    End Sub

    ' Typed into a box, then focus moves on, as when the user clicks elsewhere.
    Private Sub Enter(form As Form, box As String, text As String, next1 As String)
        form.Activate()
        Person.C(Of Control)(form, box).Focus()
        Person.C(Of Control)(form, box).Text = text
        Person.C(Of Control)(form, next1).Focus()
        Person.Pump(0.5)
    End Sub

    ' What the user does in a dialog the next click opens modally.
    Private Sub InDialog(Of T As Form)(work As Action(Of T))
        Dim turn As New Timer With {.Interval = 200}
        AddHandler turn.Tick, Sub()
                                  Dim f = Person.Open(Of T)()
                                  If f Is Nothing OrElse Not f.Visible Then Return
                                  turn.Dispose()
                                  work(f)
                              End Sub
        turn.Start()
    End Sub

    Private Shared Function Saved(n As Integer) As SetupInfo
        Return GetSetupInfo.ReadFile(New SetupInfo, $"SettingsWELVIMEX{n}.XML")
    End Function

    ' The panel follows the WELVIMEX's registers; when the controller stops answering its tab goes off line
    ' (disabled, its menus with it), and when it answers again the tab comes back on line. So too a second time, watched
    ' from the Network View with the Communication Log still open: the Network View shows its own page throughout.
    <Fact>
    Public Sub LiveValuesFollowTheControllerAndItsLinkGoesOffLineAndBack()
        Dim oven = Panel(1)
        SetFloat(Plant.Oven, 4180, 151.5F) ' the cascade loop's process value
        Dim zone = Person.C(Of Label)(oven, "ZoneValue1")
        Assert.True(Person.WaitFor(Function() zone.Text.StartsWith("151.5")), zone.Text)
        Dim status = Person.C(Of ToolStripStatusLabel)(Plant.Main, "ComStatusLbl1")
        Dim tab = Function() CType(oven.Parent, TabPage)
        Panel(2) ' the user watches another controller meanwhile
        Plant.Oven.Stop()
        Assert.True(Person.WaitFor(Function() status.Text = "21 Com Error", 30), status.Text)
        Assert.True(Person.WaitFor(Function() tab().Text = "Oven A Off-Line" AndAlso Not tab().Enabled, 40), tab().Text)
        Plant.Oven.Start()
        Assert.True(Person.WaitFor(Function() tab().Text = "Oven A" AndAlso tab().Enabled, 90), tab().Text)
        Assert.Equal("21 OK", status.Text)
        Assert.True(Person.C(Of ToolStripMenuItem)(Panel(1), "ControlMenuItem").Enabled)
        Dim tabs = Person.C(Of TabControl)(Plant.Main, "MainTab")
        tabs.SelectedIndex = 0
        Dim row = Person.C(Of DataGridView)(Person.Open(Of CommsPopUp)(), "ComLogDGV").Rows(0) ' tall enough to show its text
        Assert.True(row.Height >= row.Cells(0).InheritedStyle.Font.Height + 4, row.Height.ToString()) ' the font, its margins, a border
        Plant.Oven.Stop()
        Assert.True(Person.WaitFor(Function() Not tab().Enabled, 40), tab().Text)
        Assert.True(tabs.TabPages(0).Visible And Not tab().Visible)
        Plant.Oven.Start()
        SetFloat(Plant.Oven, 4180, 152.5F)
        Assert.True(Person.WaitFor(Function() tab().Text = "Oven A" AndAlso tab().Enabled AndAlso zone.Text.StartsWith("152.5"), 90), tab().Text)
        Assert.True(tabs.TabPages(0).Visible And Not tab().Visible)
        ' The PM's (a later slot) link back at once after its tab went off: the tab comes back on line, its panel live,
        ' and the Communication Log says so.
        Dim pmTab = CType(MainStartup.ControlMain2.Parent, TabPage)
        Plant.Pm.Stop()
        Assert.True(Person.WaitFor(Function() Not pmTab.Enabled, 40), pmTab.Text)
        Plant.Pm.Start()
        SetFloat(Plant.Pm, 360, 153)
        Assert.True(Person.WaitFor(Function() pmTab.Enabled AndAlso Person.C(Of Label)(MainStartup.ControlMain2, "ZoneValue1").Text.StartsWith("153"), 90), pmTab.Text)
        Dim log = MainStartup.CommsDataTable.Rows
        Assert.Equal("PM B On-Line", log(log.Count - 1)("Controller") & " " & log(log.Count - 1)("Status"))
    End Sub

    <Fact>
    Public Sub PmPanelFollowsItsController()
        SetFloat(Plant.Pm, 360, 151) ' the PM's loop 1 process value
        Dim pm = Person.C(Of Label)(Panel(2), "ZoneValue1")
        Assert.True(Person.WaitFor(Function() pm.Text.StartsWith("151")), pm.Text)
    End Sub

    ' The PM panel's Profiles menu: profile 1 (a soak and its end) read from the PM, named and sent back, then sent again
    ' after the PM stopped answering: the send says it failed.
    <Fact>
    Public Sub PmProfileSentToAControllerThatStoppedAnsweringSaysSo()
        Plant.Pm.Register(1, 4500) = 87US
        Plant.Pm.Register(1, 4600) = 27US
        Plant.Pm.Register(1, 4626) = 100US ' its end action, User
        Dim before = Person.Said.Count
        Dim turn As New Timer With {.Interval = 200} ' the window once it lists the PM's slots
        AddHandler turn.Tick, Sub()
                                  Dim f = Person.Open(Of ProfileEditorForm)()
                                  If f Is Nothing OrElse Not f.Visible OrElse Person.C(Of ListBox)(f, "ProfileListBox").Items.Count < 40 Then Return
                                  turn.Dispose()
                                  Person.C(Of ListBox)(f, "ProfileListBox").SelectedIndex = 1
                                  Person.C(Of ListBox)(f, "ProfileListBox").SelectedIndex = 0 ' chosen, so read from the PM
                                  Person.C(Of TextBox)(f, "ProfileNameTextBox").Text = "Cure"
                                  Person.Answers.Enqueue(DialogResult.Yes) ' sent while the PM answers
                                  Click(f, "UpdateControllerBtn")
                                  Person.C(Of TextBox)(f, "ProfileNameTextBox").Text = "Cure"
                                  Plant.Pm.Stop()
                                  Person.Answers.Enqueue(DialogResult.Yes) ' sent again, the same name
                                  Person.Answers.Enqueue(DialogResult.Yes)
                                  Click(f, "UpdateControllerBtn")
                                  f.Close()
                              End Sub
        turn.Start()
        Person.Choose(Panel(2), "ProfilesMenuItem")
        Plant.Pm.Start()
        Assert.Equal(27US, Plant.Pm.Register(1, 4600)) ' its end step sent back (its blank event outputs had stopped the send)
        Assert.Contains(Person.Said.Skip(before), Function(s) s.Contains("Communication Error"))
    End Sub

    ' Two variables of the WELVIMEX made analog ones in its Edit Setup: the Variables window shows the values the
    ' controller holds.
    <Fact>
    Public Sub VariablesWindowShowsTheControllersAnalogVariables()
        Plant.Oven.Register(1, 15816) = 1215US ' variable 1 is analog
        SetFloat(Plant.Oven, 15820, 12.5F)
        Plant.Oven.Register(1, 15846) = 1215US ' so is variable 2
        SetFloat(Plant.Oven, 15850, 22.5F)
        Person.C(Of TabControl)(Plant.Main, "MainTab").SelectedIndex = 0
        Person.Choose(Plant.Main, "LabelsMenuItem")
        Dim setup = Person.Open(Of SetupEdit)()
        Person.C(Of TabControl)(setup, "SetupTab").SelectedTab = Person.C(Of TabPage)(setup, "IOVariables")
        For n = 1 To 2
            Person.C(Of CheckBox)(setup, "VarButton" & n).Checked = True
            Person.C(Of ComboBox)(setup, "Var" & n & "Type").SelectedItem = "Analog"
        Next
        Click(setup, "ExitButton")
        Person.Choose(Panel(1), "RemoteControlMenuItem")
        Dim variables = Person.Open(Of Variables)()
        Dim value = Function(n As Integer) Person.C(Of TextBox)(variables, "VarValueTxt" & n).Text
        Assert.True(Person.WaitFor(Function() value(1) = "12.50" AndAlso value(2) = "22.50", 30), value(1) & " " & value(2))
        variables.Close()
    End Sub

    <Fact>
    Public Sub ControlWindowSetsTheModeSetpointAndRampOfALoop()
        Dim oven = Panel(1)
        ' The mode the loop reports back (see the README's stand-in note).
        Plant.Oven.Register(1, 4010) = 10US
        Plant.Oven.Register(1, 4012) = 10US
        Person.Choose(oven, "ControlMenuItem")
        Dim control = Person.Open(Of Control1)()
        Click(control, "Manual1Btn")
        Assert.Equal(54US, Plant.Oven.Register(1, 2730))
        Click(control, "Auto1Btn")
        Assert.Equal(10US, Plant.Oven.Register(1, 2730))
        Assert.Equal("Auto", Person.C(Of Label)(control, "Cmode1Label").Text)
        Person.Typed.Enqueue("123.5")
        Click(control, "SPBtn1")
        Assert.Equal(123.5F, Float(Plant.Oven, 4042))
        SetFloat(Plant.Oven, 4042, 100)
        Person.Typed.Enqueue("") ' an empty entry sends nothing
        Click(control, "SPBtn1")
        Assert.Equal(100.0F, Float(Plant.Oven, 4042))
        Person.Typed.Enqueue("-") ' nor does one that is not a number
        Click(control, "SPBtn1")
        Assert.Equal(100.0F, Float(Plant.Oven, 4042))
        Person.Pick(Person.C(Of ComboBox)(control, "RampScaleCmboBx1"), 1)
        Person.Pick(Person.C(Of ComboBox)(control, "RampActionCmboBx1"), 2)
        Assert.Equal({57US, 85US}, {Plant.Oven.Register(1, 4056), Plant.Oven.Register(1, 4054)})
        Person.C(Of CheckBox)(control, "SingleSPCkBx1").Checked = True
        Assert.Equal(63US, Plant.Oven.Register(1, 4200))
        Click(control, "ReturnBtn")
    End Sub

    <Fact>
    Public Sub PanelStartsPausesResumesAndStopsAProfile()
        Dim oven = Panel(1)
        Dim status = Person.C(Of Label)(oven, "ProfileStatusValue1")
        Plant.Oven.Register(1, 16568) = 251US ' idle
        Assert.True(Person.WaitFor(Function() status.Text = "Idle"), status.Text)
        Dim profiles = Person.C(Of ComboBox)(oven, "ProfileCmBx")
        Assert.Equal("2:Bake", Plant.LoadedProfile) ' the panel loaded with the controller's current profile selected
        Assert.Equal("1:Cure", profiles.Items(0))
        Person.Pick(profiles, 0)
        Assert.Equal(1US, Plant.Oven.Register(1, 16558))
        Click(oven, "ButtonStartProfile")
        Assert.Equal({1US, 1782US}, {Plant.Oven.Register(1, 16560), Plant.Oven.Register(1, 16562)})
        Plant.Oven.Register(1, 16568) = 149US ' the controller runs it
        Assert.True(Person.WaitFor(Function() status.Text = "Running"), status.Text)
        Person.Answers.Enqueue(DialogResult.Yes)
        Click(oven, "ButtonPauseProfile")
        Assert.Equal(146US, Plant.Oven.Register(1, 16566))
        Plant.Oven.Register(1, 16568) = 146US
        Assert.True(Person.WaitFor(Function() status.Text = "Paused"), status.Text)
        Click(oven, "ButtonPauseProfile")
        Assert.Equal(147US, Plant.Oven.Register(1, 16564))
        Plant.Oven.Register(1, 16568) = 149US
        Assert.True(Person.WaitFor(Function() status.Text = "Running"), status.Text)
        Person.Answers.Enqueue(DialogResult.Yes)
        Click(oven, "ButtonStartProfile")
        Assert.Equal(148US, Plant.Oven.Register(1, 16566))
        Plant.Oven.Register(1, 16568) = 253US
        Assert.True(Person.WaitFor(Function() status.Text = "Terminated"), status.Text)
    End Sub

    <Fact>
    Public Sub PidSetsWriteTheBandsAndCrossoversRefuseZeroAndReturnCloses()
        Dim oven = Panel(1)
        Person.Choose(oven, "PIDSetsMenuItem")
        Dim pid = Person.Open(Of PidSets)()
        Enter(pid, "HPB3TxBx", "12.5", "ZoneCmBx")
        Assert.Equal(12.5F, Float(Plant.Oven, 4126)) ' the outer loop's heat band, PID set 1
        Enter(pid, "Crossover1TxBx", "250", "ZoneCmBx")
        Assert.Equal(250.0F, Float(Plant.Oven, 4118))
        Enter(pid, "HPB2TxBx", "0", "ZoneCmBx")
        Assert.Contains(Person.Said, Function(s) s.Contains("Enter a PB Value between 0.001-99,999.000"))
        Enter(pid, "HPB2TxBx", "5", "ZoneCmBx")
        ' The cool bands read 0.000 from a controller without cooling: Return still closes.
        Click(pid, "ReturnBtn")
        Assert.True(pid.IsDisposed)
    End Sub

    ' A controller with two plain loops: loop 2's heat band goes to loop 2, and loop 1's stays as it was.
    <Fact>
    Public Sub PidSetsWriteLoopTwosHeatBandToLoopTwoOnly()
        Person.AddWelvimex("127.0.0.25", "Oven E")
        Dim tabs = Person.C(Of TabControl)(Plant.Main, "MainTab")
        tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = "Oven E")
        Person.Pump(1)
        Person.LogIn("sue", "Oven#2026")
        tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = "Oven E")
        Person.Pump(1)
        Person.Choose(tabs.SelectedTab.Controls(0), "PIDSetsMenuItem")
        Dim pid = Person.Open(Of PidSets)()
        Person.Pick(Person.C(Of ComboBox)(pid, "ZoneCmBx"), 1) ' PID 2
        Enter(pid, "HPB1TxBx", "7", "ZoneCmBx")
        Assert.Equal(7.0F, Float(Plant.Pair, 2902)) ' loop 2's heat band, PID set 1
        Person.Pick(Person.C(Of ComboBox)(pid, "ZoneCmBx"), 0) ' PID 1, its set 1 shown again
        Person.Pick(Person.C(Of ComboBox)(pid, "PIDCmBx1T"), 1)
        Person.Pick(Person.C(Of ComboBox)(pid, "PIDCmBx1T"), 0)
        Assert.Equal("0.000", Person.C(Of Control)(pid, "HPB1TxBx").Text)
        Click(pid, "ReturnBtn")
    End Sub

    <Fact>
    Public Sub TuningWritesTheGainAndStartsThenCancelsAutotune()
        Person.Choose(Plant.Main, "SecurityMenuItem") ' the audit trail on
        Dim security = Person.Forms(Of Security1)("Security1")
        Person.C(Of CheckBox)(security, "AuditEnableCkBx").Checked = True
        Click(security, "ReturnBtn")
        Dim oven = Panel(1)
        Person.Choose(oven, "TuningMenuItem")
        Dim tune = Person.Open(Of Tune)()
        Person.Typed.Enqueue("12.5")
        Click(tune, "HeatPBBtn1")
        Assert.Equal(12.5F, Float(Plant.Oven, 4066))
        Person.Typed.Enqueue("-") ' not a number: nothing is written
        Click(tune, "HeatPBBtn1")
        Assert.Equal(12.5F, Float(Plant.Oven, 4066))
        Click(tune, "StartBtn1")
        Assert.Equal({106US, "Cancel Autotune"}, {Plant.Oven.Register(1, 4020), Person.C(Of Button)(tune, "StartBtn1").Text})
        Click(tune, "StartBtn1")
        Assert.Equal({59US, "Start Autotune"}, {Plant.Oven.Register(1, 4020), Person.C(Of Button)(tune, "StartBtn1").Text})
        Click(tune, "ReturnBtn")
        ' The audit trail says what each click did: started, then cancelled.
        Person.Choose(Plant.Main, "ViewAuditTrailMenuItem")
        Dim audit = Person.Forms(Of AuditTrail)("AuditTrail")
        Dim said = Person.C(Of DataGridView)(audit, "AuditGridView").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)).Where(Function(d) d IsNot Nothing AndAlso d.EndsWith("Autotune 1")).ToArray()
        Assert.Equal({"Start Autotune 1", "Cancel Autotune 1"}, said.Skip(said.Length - 2))
        Click(audit, "ReturnBtn")
    End Sub

    ' A controller with two cascade loops, loop 2 turned on in Edit Units/Labels and the audit trail on (Security):
    ' Tuning writes loop 2's outer integral and audits it under its own name.
    <Fact>
    Public Sub TuningAuditsTheOuterIntegralOfLoopTwo()
        Person.AddWelvimex("127.0.0.24", "Oven D")
        Dim tabs = Person.C(Of TabControl)(Plant.Main, "MainTab")
        tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = "Oven D")
        Person.Pump(1)
        Person.LogIn("sue", "Oven#2026")
        Dim grid = Person.C(Of DataGridView)(Plant.Main, "DataGridView1")
        grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("WelvimexName").Value) = "Oven D").Cells(0)
        Person.Choose(Plant.Main, "LabelsMenuItem")
        Assert.True(Person.WaitFor(Function() Person.Open(Of SetupEdit)() IsNot Nothing))
        Dim edit = Person.Open(Of SetupEdit)()
        Click(edit, "LPBtn2") ' loop 2 on
        Click(edit, "ExitButton")
        Person.Choose(Plant.Main, "SecurityMenuItem")
        Dim security = Person.Forms(Of Security1)("Security1")
        Person.C(Of CheckBox)(security, "AuditEnableCkBx").Checked = True
        Click(security, "ReturnBtn")
        tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = "Oven D")
        Person.Pump(1)
        Person.Choose(tabs.SelectedTab.Controls(0), "TuningMenuItem")
        Dim tune = Person.Open(Of Tune)()
        Person.C(Of TabControl)(tune, "TuneTabControl").SelectedIndex = 1
        Person.Typed.Enqueue("45")
        Click(tune, "OuterIntBtn2")
        Assert.Equal(45.0F, Float(Plant.Twin, 4330))
        Click(tune, "ReturnBtn")
        Person.Choose(Plant.Main, "ViewAuditTrailMenuItem")
        Dim audit = Person.Forms(Of AuditTrail)("AuditTrail")
        Assert.Contains(Person.C(Of DataGridView)(audit, "AuditGridView").Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)), Function(c) CStr(c.Value) = "Change Outer Integral 2")
        Click(audit, "ReturnBtn")
    End Sub

    <Fact>
    Public Sub AnalogInputLayoutIsEditedAndSaved()
        Dim oven = Panel(1)
        Person.Choose(oven, "AnalogInputsMenuItem")
        Dim analog = Person.Open(Of Analog)()
        Dim menu = Person.C(Of ContextMenuStrip)(analog, "ContextMenuStrip1")
        menu.Items("EditMenu").PerformClick()
        Person.C(Of Label)(analog, "AInLbl11").Left = 123 ' dragged in edit mode
        menu.Items("SaveMenu").PerformClick()
        Assert.Equal(123, CInt(Saved(1).AInLeftPos11))
        analog.Close()
    End Sub

    <Fact>
    Public Sub ControllerAlarmsOneToEightGoToTheController()
        Dim oven = Panel(1)
        Person.Choose(oven, "Alarms14MenuItem")
        Dim alarms = Person.Open(Of Alarm1)()
        Person.Typed.Enqueue("25.5")
        Click(alarms, "LowAlarm1")
        Person.Typed.Enqueue("300")
        Click(alarms, "HighAlarm1")
        Assert.Equal({25.5F, 300.0F}, {Float(Plant.Oven, 1336), Float(Plant.Oven, 1334)})
        Person.Typed.Enqueue("-") ' not a number: nothing is written
        Click(alarms, "LowAlarm1")
        Assert.Equal(25.5F, Float(Plant.Oven, 1336))
        ' Alarm 1's state, as the controller reports it, on the panel and in the window.
        Plant.Oven.Register(1, 1356) = 7US ' high process
        Dim state = Person.C(Of Label)(alarms, "AlarmStatus1")
        Assert.True(Person.WaitFor(Function() state.Text = "High Process" AndAlso Person.C(Of Label)(oven, "AlarmStatus1").Text = state.Text), state.Text)
        Click(alarms, "ReturnBtn")
        Person.Choose(oven, "Alarms58MenuItem")
        Dim alarms58 = Person.Open(Of Alarm2)()
        Person.Typed.Enqueue("280")
        Click(alarms58, "HighAlarm5")
        Assert.Equal(280.0F, Float(Plant.Oven, 1734))
        Click(alarms58, "ReturnBtn")
    End Sub

    <Fact>
    Public Sub SoftAlarmIsSavedRaisedOverItsLimitAndReset()
        Dim oven = Panel(1)
        Person.Choose(oven, "SoftwareAlarmsMenuItem")
        Dim soft = Person.Open(Of SoftAlarms)()
        Person.C(Of TextBox)(soft, "HighAlmValue1").Text = "100"
        Person.C(Of CheckBox)(soft, "HighAlarmCkBx1").Checked = True
        Person.C(Of CheckBox)(soft, "AudibleCkBx1").Checked = True
        Click(soft, "AlarmSettingsBtn")
        Assert.Equal({"100", "True"}, {CStr(Saved(1).AlarmHigh1), CStr(Saved(1).AlarmHighCkBx1)})
        SetFloat(Plant.Oven, 4180, 151.5F)
        Dim raised = Person.C(Of Label)(soft, "HighAlmLbl1")
        Assert.True(Person.WaitFor(Function() raised.Visible), "raised")
        Click(soft, "AlmSilBtn1")
        ' A reset counts once the value is back under the limit.
        SetFloat(Plant.Oven, 4180, 80)
        Assert.True(Person.WaitFor(Function() Person.C(Of Label)(oven, "ZoneValue1").Text.StartsWith("80.0")))
        Person.Pump(2)
        Click(soft, "AlmResetBtn1")
        Assert.True(Person.WaitFor(Function() Not raised.Visible), "reset")
        Click(soft, "ReturnBtn")
    End Sub

    <Fact>
    Public Sub OpenLoopDetectionIsEnabledAndItsBandWritten()
        Dim oven = Panel(1)
        Person.Choose(oven, "OpenLoopDetectAlarmsMenuItem")
        Dim form = Person.Open(Of OpenLoop)()
        Dim detect = Person.C(Of CheckBox)(form, "OpenLoopEnableCkBx1")
        detect.Checked = True
        Assert.Equal(106US, Plant.Oven.Register(1, 4024))
        detect.Checked = False
        Assert.Equal(59US, Plant.Oven.Register(1, 4024))
        Person.C(Of TextBox)(form, "LoopTimeTxBx1").Text = "120"
        Person.C(Of TextBox)(form, "LoopDevTxBx1").Text = "15"
        Click(form, "ReturnBtn")
        Assert.Equal(120US, Plant.Oven.Register(1, 4026))
        Assert.Equal(15.0F, Float(Plant.Oven, 4028))
    End Sub

    ' QA Reports (with Tolerance Band Monitoring) is the supervisor's and not the operator's.
    <Fact>
    Public Sub ToleranceBandsUnderQaReportsAreSavedForASupervisorOnly()
        Dim oven = Panel(1)
        Person.Choose(Plant.Main, "LogoutMenuItem")
        Person.LogIn("otto", "Oven#2027")
        Dim reports = Person.C(Of ToolStripMenuItem)(oven, "QAReportsMenuItem")
        Assert.False(reports.Available AndAlso reports.Enabled)
        Person.Choose(Plant.Main, "LogoutMenuItem")
        Person.LogIn("sue", "Oven#2026")
        Person.Choose(oven, "QAReportsMenuItem")
        Person.Choose(oven, "ToleranceMenuItem")
        Dim form = Person.Open(Of Tolerance)()
        Person.C(Of CheckBox)(form, "HighTolCkBx1").Checked = True
        Person.C(Of TextBox)(form, "BandHighTxtBx1").Text = "5"
        Person.C(Of TextBox)(form, "BandLowTxtBx1").Text = "3"
        Click(form, "ReturnBtn")
        Assert.True(form.IsDisposed)
        Dim settings = Saved(1)
        Assert.Equal({"5", "3", "True"}, {CStr(settings.BandHigh), CStr(settings.BandLow), CStr(settings.HighBandTolCkBx1)})
    End Sub

    <Fact>
    Public Sub SoakTimerRunsPausesCompletesWithANoticeAndAPdfReport()
        Dim oven = Panel(1)
        SetFloat(Plant.Oven, 4180, 150)
        InDialog(Of SetupForm)(Sub(f)
                                   Person.C(Of ListBox)(f, "PVLstBx").SelectedIndex = 0
                                   Person.C(Of TextBox)(f, "txtSetpoint").Text = "150"
                                   Person.C(Of TextBox)(f, "txtDeviation").Text = "5"
                                   Click(f, "ExitButton")
                               End Sub)
        Person.Choose(oven, "SoakTimerSetupMenuItem")
        Person.Choose(oven, "AddSoakTimerMenuItem")
        Dim timers = Person.Open(Of MainForm)()
        Person.C(Of TextBox)(timers, "txtPartNumber").Text = "P-100"
        Person.C(Of TextBox)(timers, "txtOpID").Text = "otto"
        Person.C(Of TextBox)(timers, "txtSeconds").Text = "3"
        Click(timers, "btnStart")
        Dim timer = Person.C(Of FlowLayoutPanel)(timers, "pnlTimers").Controls.OfType(Of TimerPanelControl)().Single()
        Click(timer, "btnPause")
        Assert.Contains("PAUSED", Person.C(Of Label)(timer, "lblStatus").Text)
        Click(timer, "btnPause")
        Assert.True(Person.WaitFor(Function() Person.Open(Of NotificationForm)() IsNot Nothing, 20))
        Person.Open(Of NotificationForm)().Close()
        Click(timers, "btnExportPdf")
        Dim said = Person.Said.Last(Function(s) s.Contains("PDF report saved to:"))
        Assert.True(IO.File.Exists(said.Substring(said.IndexOf("saved to: ") + 10).Trim()), said)
    End Sub

    ' The limit module's state (slot 2's status register) on the panel and in its Limit window.
    <Fact>
    Public Sub LimitStatusFollowsTheLimitModule()
        Dim oven = Panel(1)
        Plant.Oven.Register(1, 11310) = 51US ' high limit
        Dim status = Person.C(Of Label)(oven, "LimitStatus1")
        Assert.True(Person.WaitFor(Function() status.Text = "High Limit"), status.Text)
        Person.Choose(oven, "LimitMenuItem")
        Dim limit = Person.Open(Of Limit)()
        Dim shown = Person.C(Of Label)(limit, "LimitStatusLbl1")
        Assert.Equal("High Limit", shown.Text)
        Plant.Oven.Register(1, 11310) = 61US ' safe
        Assert.True(Person.WaitFor(Function() shown.Text = "Safe" AndAlso status.Text = "Safe"), shown.Text)
        Click(limit, "ReturnBtn")
    End Sub

    ' Batch Setup enables the product ID alone, Map Product ID maps a product to profile 2, and the product scanned
    ' into Batch User Input (its grid wide enough to show the cell) makes profile 2 the panel's profile and the
    ' controller's active profile.
    <Fact>
    Public Sub ScannedProductMappedToAProfileMakesItTheActiveProfile()
        Dim oven = Panel(1)
        Person.Choose(oven, "BatchSetupMenuItem")
        Dim setup = Person.Open(Of ScanSetup)()
        Click(setup, "DisableBtn")
        Person.C(Of DataGridView)(setup, "BatchGV1").Rows(2).Cells(1).Value = True ' the product ID's Enable box
        Click(setup, "ReturnBtn")
        Person.Choose(oven, "BatchMapMenuItem")
        Dim map = Person.Open(Of BarcodeMap)()
        Person.C(Of CheckBox)(map, "MapEnableCkBx").Checked = True
        Person.C(Of ListBox)(map, "ProfileLstBx").SelectedIndex = 1
        Person.C(Of TextBox)(map, "ProductNameTxBx").Text = "P-100"
        Click(map, "AddBtn")
        Click(map, "ReturnBtn")
        Person.Choose(oven, "BatchInputMenuItem")
        Dim input = Person.Open(Of ScanInput)()
        Dim grid = Person.C(Of DataGridView)(input, "BatchEntryGV")
        Assert.InRange(grid.GetCellDisplayRectangle(1, 2, False).Right, 1, grid.Width)
        grid.CurrentCell = grid.Rows(2).Cells(1) ' the product ID
        grid.BeginEdit(True)
        grid.EditingControl.Text = "P-100"
        grid.EndEdit()
        Assert.Equal("2:Bake", Person.C(Of ComboBox)(oven, "ProfileCmBx").SelectedItem)
        Assert.Equal(2US, Plant.Oven.Register(1, 16558))
        Click(input, "ReturnBtn")
    End Sub

    ' A legacy F4 whose only input is its third, the cascade 1 primary: its Control window shows loop 1 under that input.
    <Fact>
    Public Sub ControlWindowShowsLoopOneOfAnF4FromItsThirdInput()
        Person.Choose(Plant.Main, "AddNewF4MenuItem")
        Dim setup = Person.Forms(Of F4Setup)("F4Setup")
        Person.C(Of CheckBox)(setup, "ModbusRTUCkBx").Checked = False
        Person.Typed.Enqueue("127.0.0.26")
        Click(setup, "IPaddressBtn")
        Person.C(Of TextBox)(setup, "F4NameTxtBx").Text = "F4 Z"
        Person.C(Of TabControl)(setup, "SetupTab").SelectedTab = Person.C(Of TabPage)(setup, "SensorPage")
        Click(setup, "SensorPresentBtn1") ' input 1 absent
        Click(setup, "SensorPresentBtn3") ' input 3 present
        Person.C(Of ComboBox)(setup, "LoopCmboBx3").SelectedIndex = 0 ' Cascade 1 Primary
        Click(setup, "ExitButton")
        Dim tabs = Person.C(Of TabControl)(Plant.Main, "MainTab")
        tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = "F4 Z")
        Person.Pump(1)
        Person.LogIn("sue", "Oven#2026")
        tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = "F4 Z")
        Person.Pump(1)
        Person.Choose(tabs.SelectedTab.Controls(0), "ControlMenuItem")
        Dim control = Application.OpenForms.OfType(Of Control1).Single(Function(f) f.Visible)
        Assert.True(Person.C(Of Control)(control, "ControlGrpBx1").Visible)
        Assert.Equal("Input 3", Person.C(Of Control)(control, "Loop1Temp").Text)
        Click(control, "ReturnBtn")
    End Sub
End Class
