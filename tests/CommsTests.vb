Imports System.Drawing
Imports System.Windows.Forms
Imports AxMBAXPLib
Imports ControllerStandIn
Imports Profile.Utility.Tests.Plant

Public Class CommsTests
    Private Shared ReadOnly SettingsFolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")

    Private Shared Function ControlFor(ip As String) As AxMbaxp
        Dim parts = ip.Split("."c)
        Return New AxMbaxp With {.Connection = 0, .IPAddr1 = parts(0), .IPAddr2 = parts(1), .IPAddr3 = parts(2), .IPAddr4 = parts(3), .ConnectTimeout = 1000}
    End Function

    <Fact>
    Public Sub ModbusClientWritesAndReadsControllerRegisters()
        Using controller As New ModbusController("127.0.0.41"), comPort = ControlFor("127.0.0.41")
            controller.Start()
            controller.Register(3, 10) = CUShort(&HFFFE)
            Dim client = ModbusClientFactory.CreateModbusClient(comPort, 3, 25)
            Assert.True(client.WriteMultipleRegisters(20, {250, 7}))
            Assert.Equal(250US, controller.Register(3, 20))
            Assert.Equal(7US, controller.Register(3, 21))
            Assert.Equal(New Integer() {-2, 0}, client.ReadHoldingRegisters(10, 2))
        End Using
    End Sub

    <Fact>
    Public Sub ControllerThatStopsAnsweringFailsThenComesBack()
        Using controller As New ModbusController("127.0.0.42"), comPort = ControlFor("127.0.0.42")
            controller.Start()
            Dim client As New AxMbaxpModbusClient(comPort)
            Assert.True(client.TestCommunication())
            controller.Stop()
            Assert.False(client.TestCommunication())
            controller.Start()
            Assert.True(client.TestCommunication())
        End Using
    End Sub

    <Fact>
    Public Sub ControllerErrorTurnsItsStatusRedAndIsLoggedOnce()
        Using comPort = ControlFor("127.0.0.45")
            comPort.Name = "AxMbaxp1"
            Dim errors As New List(Of _DMbaxpEvents_ResultErrorEvent)
            AddHandler comPort.ResultError, Sub(sender, e) errors.Add(e)
            comPort.ReadHoldingRegisters(1, 1, 100, 1, 1000)
            comPort.UpdateOnce(1)
            Dim deadline = DateTime.Now.AddSeconds(5)
            Do While errors.Count = 0 AndAlso DateTime.Now < deadline
                Application.DoEvents()
            Loop
            Dim label As New ToolStripStatusLabel("127 OK")
            Dim logPath = IO.Path.GetTempFileName()
            Dim paths As New Dictionary(Of String, String) From {{"AxMbaxp1", logPath}}
            Dim handle As Func(Of _DMbaxpEvents_ResultErrorEvent, Boolean, Boolean) =
                Function(e, comError) Task.Run(Function() MbaxpErrorHandler.HandleMbaxpResultError(e, comPort, comError, label, paths, New SetupInfo())).Result
            Assert.False(handle(New _DMbaxpEvents_ResultErrorEvent(0, 31), False))
            Assert.Equal("127 OK", label.Text)
            Assert.True(handle(errors(0), False))
            Assert.Equal(Color.Red, label.ForeColor)
            Assert.True(handle(errors(0), True))
            Assert.Single(IO.File.ReadAllLines(logPath))
            IO.File.Delete(logPath)
        End Using
    End Sub

    <Fact>
    Public Sub SwitchingAControllerOffStopsItsPolling()
        Using controller As New ModbusController("127.0.0.44"), comPort = ControlFor("127.0.0.44")
            controller.Start()
            controller.Register(1, 100) = 250US
            comPort.ReadHoldingRegisters(1, 1, 100, 1, 50)
            comPort.UpdateEnable(1)
            Dim deadline = DateTime.Now.AddSeconds(5)
            Do Until comPort.Register(1, 0) = 250 OrElse DateTime.Now > deadline
                Threading.Thread.Sleep(20)
            Loop
            Assert.Equal(250, comPort.Register(1, 0))
            DisableComs.Address(comPort, Nothing, New SetupInfo())
            Threading.Thread.Sleep(200)
            controller.Register(1, 100) = 300US
            Threading.Thread.Sleep(300)
            Assert.Equal(250, comPort.Register(1, 0))
        End Using
    End Sub

    <Fact>
    Public Sub F4PollingShowsTheZoneTemperatureOnTheMainPanel()
        Using controller As New ModbusController("127.0.0.46"), comPort = ControlFor("127.0.0.46")
            controller.Start()
            controller.Register(1, 100) = 253US
            Dim main As New Main1() With {.ZoneTempAddr1 = 100}
            Dim setup As New SetupInfo With {.F4ChannelNumber = 1, .NetworkAddr = 1, .ZoneButton1 = "YES", .Unit1 = " F"}
            GetType(Main1).GetField("F4Divisor1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(main, 10)
            Dim zone = CType(GetType(Main1).GetProperty("ZoneValue1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(main), Label)
            ' Block 1 as StartPolling_F4 defines and enables it.
            comPort.ReadHoldingRegisters(1, setup.NetworkAddr, main.ZoneTempAddr1, 1, 50)
            comPort.UpdateEnable(1)
            For Each expected In {"25.3 F", "26.0 F"}
                Dim deadline = DateTime.Now.AddSeconds(5)
                Do
                    UpdateGUI_F4.HandleEvents(comPort, 1, setup, main, Nothing, Nothing, Nothing, Nothing, Nothing, 0, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0, "{0:0.0}", "{0:0.0}", "{0:0.00}", 1)
                    Threading.Thread.Sleep(20)
                Loop Until zone.Text = expected OrElse DateTime.Now > deadline
                Assert.Equal(expected, zone.Text)
                controller.Register(1, 100) = 260US
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Mct4PollBlockDecodesIntoTheDataModel()
        Using controller As New ModbusController("127.0.0.43"), comPort = ControlFor("127.0.0.43")
            controller.Start()
            controller.Register(1, 0) = 725US
            controller.Register(1, 71) = 1US
            controller.Register(1, 16) = 2US
            controller.Register(1, 27) = 1US
            comPort.ReadHoldingRegisters(180, 1, 0, 100, 1000)
            comPort.UpdateOnce(180)
            Dim data(99) As Integer
            For i = 0 To 72
                data(i) = comPort.Register(180, i)
            Next
            Dim processor As New MCT4ModbusProcessor()
            Dim changed As New List(Of String)
            AddHandler processor.DataModel.PropertyChanged, Sub(sender, e) changed.Add(e.PropertyName)
            processor.ProcessModbusData(data)
            Assert.Equal("72.5 " & Chr(176) & "F", processor.DataModel.ZonePV1Formatted)
            Assert.Equal("Paused", processor.DataModel.ProgramStatus)
            Assert.True(processor.DataModel.Alarm3Active)
            Assert.Equal("Alarm", processor.DataModel.AlarmStatus)
            changed.Clear()
            processor.ProcessModbusData(data)
            Assert.Empty(changed)
        End Using
    End Sub

    ' A person at the program (tests/Operator.vb).
    Private Shared ReadOnly Sue As New Person()
    Private Shared Main As MainStartup

    Private Shared Oven As ModbusController

    ' The program started on an empty data folder, a WELVIMEX (a one-loop part number) added on 127.0.0.75, its tab
    ' looked at, a supervisor made in Security and logged in.
    Private Shared Function Started() As MainStartup
        If Main Is Nothing Then
            EmptyDataFolder()
            Oven = Person.StandIn("127.0.0.75", "F4T1D1AAAAA1AAA")
            ' Each box of the add read for six seconds, as a person reads "Setup Saved".
            Sue.ReadFor = 6
            Sue.AddWelvimex("127.0.0.75", "Oven 9")
            Sue.ReadFor = 0
            Sue.AddUser("Sue Supervisor", "sue", "Oven#2026", "Supervisor")
            Main = Sue.Start()
            Dim tabs = Person.C(Of TabControl)(Main, "MainTab")
            tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = "Oven 9")
            Person.Pump(1)
            tabs.SelectedIndex = 0
            Sue.LogIn("sue", "Oven#2026")
        End If
        Return Main
    End Function

    Private Shared Function Saved(address As String) As SetupInfo
        For Each file In IO.Directory.GetFiles(Person.SettingsFolder, "SettingsWELVIMEX*.XML")
            Dim info = GetSetupInfo.ReadFile(New SetupInfo, IO.Path.GetFileName(file))
            If info.IPAddress.Contains(address) Then Return info
        Next
        Return Nothing
    End Function

    ' Job: the supervisor opens the WELVIMEX panel's Control window, puts loop 1 in Auto, types a setpoint on the
    ' keypad and picks the ramp scale and action; each reaches the controller's registers.
    <Fact>
    Public Sub ControlWindowWritesModeSetpointAndRampToTheController()
        Dim main = Started()
        Dim tabs = Person.C(Of TabControl)(main, "MainTab")
        Dim page = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = "Oven 9")
        tabs.SelectedTab = page
        Dim panel = page.Controls.OfType(Of Main1).Single()
        Person.Choose(panel, "ControlMenuItem")
        Dim control = Application.OpenForms.OfType(Of Control1).Single(Function(f) f.Visible)
        Oven.Register(1, 2814) = 10US ' the loop's active mode, as the controller reports it
        Person.C(Of Button)(control, "Auto1Btn").PerformClick()
        Assert.Equal(10US, Oven.Register(1, 2730))
        Assert.Equal("Auto", Person.C(Of Label)(control, "Cmode1Label").Text)
        ' The panel's refresh sets the label from the mode it last polled (register 2730, read every few seconds), so the
        ' setpoint went to manual power when the refresh came before the poll; a person sees the window keep showing Auto
        ' before typing (its ControlMode1 mirrors the label).
        Dim mode = GetType(Main1).GetField("ControlMode1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Assert.True(Person.WaitFor(Function() CStr(mode.GetValue(panel)) = "Auto", 30), "the panel never polled the Auto mode")
        Sue.Typed.Enqueue("123.5")
        Person.C(Of Button)(control, "SPBtn1").PerformClick()
        Dim bytes = BitConverter.GetBytes(123.5F)
        Assert.Equal({BitConverter.ToUInt16(bytes, 0), BitConverter.ToUInt16(bytes, 2)}, {Oven.Register(1, 2782), Oven.Register(1, 2783)})
        Person.Pick(Person.C(Of ComboBox)(control, "RampScaleCmboBx1"), 1)
        Person.Pick(Person.C(Of ComboBox)(control, "RampActionCmboBx1"), 2)
        Assert.Equal(57US, Oven.Register(1, 2796))
        Assert.Equal(85US, Oven.Register(1, 2794))
        Assert.DoesNotContain(Sue.Said, Function(s) s.Contains("Object reference") OrElse s.Contains("Conversion from"))
        control.Hide()
        tabs.SelectedIndex = 0
    End Sub

    ' Job: the panel of a one-loop (standard) WELVIMEX shows the loop's process value (2820-2821, a float, low word
    ' first) as its zone 1, and the Control window copies it; each new reading follows.
    <Fact>
    Public Sub StandardLoopsZoneFollowsItsProcessValue()
        Dim main = Started()
        Dim tabs = Person.C(Of TabControl)(main, "MainTab")
        Dim page = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = "Oven 9")
        tabs.SelectedTab = page
        Dim panel = page.Controls.OfType(Of Main1).Single()
        Person.Choose(panel, "ControlMenuItem")
        Dim control = Application.OpenForms.OfType(Of Control1).Single(Function(f) f.Visible)
        Dim zone = Person.C(Of Label)(panel, "ZoneValue1")
        For Each value In {175.5F, 182.5F}
            Dim bytes = BitConverter.GetBytes(value)
            Oven.Register(1, 2820) = BitConverter.ToUInt16(bytes, 0)
            Oven.Register(1, 2821) = BitConverter.ToUInt16(bytes, 2)
            Assert.True(Person.WaitFor(Function() zone.Text.StartsWith(CStr(value)), 20), zone.Text)
            Assert.Equal(zone.Text, Person.C(Of Label)(control, "PV1").Text)
        Next
        control.Hide()
        tabs.SelectedIndex = 0
    End Sub

    ' Job: Add Controller for each other family, each over Ethernet with its address typed on the keypad (a PM
    ' answering its units register 1838): each is saved and listed in the network view in its own row (a D4T recorder
    ' is saved but not listed), an F4 row naming its serial server and unit.
    <Fact>
    Public Sub ControllersOfEachFamilyAreAddedThroughTheirSetupForms()
        Using pm = Person.StandIn("127.0.0.9", ""), mct4 = Person.StandIn("127.0.0.83", ""), d4t = Person.StandIn("127.0.0.82", "D4T1-1234-5678A"), f4 = Person.StandIn("127.0.0.84", ""), oven = Person.StandIn("127.0.0.86"), oven11 = Person.StandIn("127.0.0.87"), oven12 = Person.StandIn("127.0.0.88")
            pm.Register(1, 1838) = 30US
            Dim main = Started()
            ' The WELVIMEX add polls its own slot alone: the next one, still the serial link every slot starts as, has
            ' reported no error (the add form's scan timer, ticking while "Setup Saved" was read, had pointed the add's
            ' last steps at it).
            Person.Pump(6)
            Assert.False(MainStartup.ComError2, "the slot after Oven 9 was polled")
            Dim grid = Person.C(Of DataGridView)(main, "DataGridView1")
            Dim listed = Function(address As String) grid.Rows.Cast(Of DataGridViewRow).Count(Function(r) CStr(r.Cells("NetworkAddress").Value) = address)
            Sue.AddPM("127.0.0.9", "PM 1")
            Assert.Contains(Sue.Said, Function(s) s.Contains("PM or RUI Connection Sucessful"))
            Assert.Equal(ChrW(176) & "F", Saved("127.0.0.9").Unit1)
            ' A D4T takes a settings file but no network-view row: the add after it connects and reads on the slot it
            ' saves (the MCT4's panel polled the serial link, the WELVIMEX saved no configuration).
            Sue.AddD4T("127.0.0.82")
            Assert.Equal(8, CInt(Saved("127.0.0.82").F4ChannelNumber))
            Sue.AddMCT4("127.0.0.83", "MCT4 1")
            Assert.Equal(20, CInt(Saved("127.0.0.83").F4ChannelNumber))
            Sue.AddF4("127.0.0.84", "F4 1")
            Assert.Equal("NO", Saved("127.0.0.84").Loop2) ' as its sensor 2 button shows
            Assert.False(MainStartup.ComError4, "MCT4 1 was polled on the serial link")
            Sue.AddD4T("127.0.0.82")
            Sue.AddWelvimex("127.0.0.86", "Oven 10")
            Assert.Equal("6", Saved("127.0.0.86").WELVIMEXConfig)
            Assert.Equal({1, 1, 1}, {listed("127.0.0.9"), listed("127.0.0.83"), listed("Server #:127.0.0.84 .ID:1")})
            Assert.Equal(0, listed("127.0.0.82"))
            Assert.DoesNotContain(Sue.Said, Function(s) s.Contains("Already Exists") OrElse s.Contains("Communication Error"))
            ' Edit Setup of the F4, left as it is: its input scale is saved as its edit form shows it.
            grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("WelvimexName").Value) = "F4 1").Cells(0)
            Person.Choose(main, "LabelsMenuItem")
            Dim edit = Application.OpenForms.OfType(Of F4SetupEdit).Single(Function(f) f.Visible)
            Dim scale = Person.C(Of ComboBox)(edit, "InputScaleCmBx").SelectedIndex
            Person.C(Of Button)(edit, "ExitButton").PerformClick()
            Assert.Equal(scale, CInt(Saved("127.0.0.84").InputScale))
            ' Oven 10 stops answering and its Edit Setup is saved: its row is not ticked on, as the message says.
            oven.Stop()
            Dim row = Function() grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("WelvimexName").Value) = "Oven 10")
            grid.CurrentCell = row().Cells(0)
            Person.Choose(main, "LabelsMenuItem")
            Person.C(Of Button)(Person.Open(Of SetupEdit)(), "ExitButton").PerformClick()
            Assert.Contains(Sue.Said, Function(s) s.Contains("Communication Error, it will not be activated"))
            Assert.NotEqual(Of Object)(True, row().Cells("Enabled").Value)
            Sue.LogIn("sue", "Oven#2026") ' the failed exit left Oven 9's menus greyed; logged in, they are back
            ' Oven 11 is reached over Ethernet, then the serial box is ticked with no address typed and the setup saved:
            ' the save says why it stopped short (the slot inputs and names after the address went unsaved without a word).
            Sue.AddWelvimex("127.0.0.87", "Oven 11", Sub(setup) Person.C(Of CheckBox)(setup, "ModbusRTUCkBx").Checked = True)
            Assert.Contains(Sue.Said, Function(s) s.Contains("Input string was not in a correct format"))
            ' Oven 12 is added with its Profile box unticked: its loop name is saved as Oven 10's is (its zone setup
            ' stopped at its network-view row, not made yet, and the rest of it was skipped).
            Sue.AddWelvimex("127.0.0.88", "Oven 12", Sub(setup) Person.C(Of CheckBox)(setup, "ProfileCkBx").Checked = False)
            Assert.False(Saved("127.0.0.88").ProfileUsed)
            Assert.Equal("PV 1 Outer", Saved("127.0.0.86").PV1Name)
            Assert.Equal("PV 1 Outer", Saved("127.0.0.88").PV1Name)
        End Using
    End Sub

    ' Job: Add New WELVIMEX Online over a serial link: a network address typed on the keypad that is no whole number
    ' (too many digits) is refused with the range message, and none is taken.
    <Fact>
    Public Sub AddOverSerialRefusesANetworkAddressThatIsNoWholeNumber()
        Dim main = Started()
        Person.Choose(main, "AddWELVIMEXMenuItem")
        Dim setup = Person.Forms(Of Setup)("Setup")
        Person.C(Of CheckBox)(setup, "ModbusRTUCkBx").Checked = True
        Sue.Typed.Enqueue("99999999999")
        Person.C(Of Button)(setup, "NetworkAddrBtn").PerformClick()
        Assert.Contains(Sue.Said, Function(s) s.Contains("Network Address must be between 1 and 247"))
        Assert.Equal("", Person.C(Of Label)(setup, "NetworkAddr").Text)
        setup.Close()
    End Sub
End Class

' A later start with the controller files earlier Adds New WELVIMEX Online wrote (tests/data's for Oven A at 127.0.0.1,
' the same made for Oven B at 127.0.0.2 in slot 2) and the last oven, Oven B, off (in a process of its own, as the
' program starts once a process).
Public Class CommsStartTests
    ' The first user is made and logs in, Oven B's outage is logged and, once it is turned on, its tab, row and panel
    ' come back on line.
    <Fact>
    Public Sub ControllerOffAtTheStartComesBackOnLine()
        EmptyDataFolder()
        IO.Directory.CreateDirectory(Person.SettingsFolder)
        For Each name In {"SettingsWELVIMEX1.XML", "SettingsF4TM.XML"}
            IO.File.Copy(IO.Path.Combine(AppContext.BaseDirectory, "data", name), IO.Path.Combine(Person.SettingsFolder, name))
        Next
        IO.File.WriteAllText(IO.Path.Combine(Person.SettingsFolder, "SettingsWELVIMEX2.XML"), IO.File.ReadAllText(IO.Path.Combine(Person.SettingsFolder, "SettingsWELVIMEX1.XML")).
            Replace(">Oven A<", ">Oven B<").Replace(">127.0.0.1<", ">127.0.0.2<").Replace("<int>1</int>", "<int>2</int>").
            Replace("WELVIMEXRowNumber xsi:type=""xsd:short"">0<", "WELVIMEXRowNumber xsi:type=""xsd:short"">1<").
            Replace("WelvimexNumber xsi:type=""xsd:short"">1<", "WelvimexNumber xsi:type=""xsd:short"">2<").Replace("<ComPortNumber>1<", "<ComPortNumber>2<"))
        Using user As New Person(), oven = Person.StandIn("127.0.0.1"), ovenB = Person.StandIn("127.0.0.2")
            PresetFloat(oven, 4180, 151.0F)
            PresetFloat(ovenB, 4180, 152.0F)
            ovenB.Stop()
            Dim main = user.Start()
            user.AddUser("Sue Supervisor", "sue", "Oven#2026", "Supervisor") ' Security and Login stay offered
            user.LogIn("sue", "Oven#2026")
            Assert.Equal("Current User: sue", Person.C(Of ToolStripStatusLabel)(main, "UserLoginLbl").Text)
            Dim log = Function() Application.OpenForms.OfType(Of CommsPopUp).SelectMany(Function(f) Person.C(Of DataGridView)(f, "ComLogDGV").Rows.Cast(Of DataGridViewRow)).
                Select(Function(r) r.Cells("Controller").Value & " " & r.Cells("Status").Value).ToList()
            Assert.True(Person.WaitFor(Function() log().Contains("Oven B Off-Line"), 90))
            ovenB.Start()
            Dim tabs = Person.C(Of TabControl)(main, "MainTab").TabPages
            Dim live = Function(i As Integer, zone As String) tabs(i).Enabled AndAlso Person.C(Of Label)(tabs(i).Controls(0), "ZoneValue1").Text.StartsWith(zone)
            Assert.True(Person.WaitFor(Function() live(1, "151.0") AndAlso live(2, "152.0"), 30))
            Assert.Equal({"Oven A", "Oven B"}, {tabs(1).Text, tabs(2).Text})
            Dim grid = Person.C(Of DataGridView)(main, "DataGridView1")
            Assert.Equal({"Oven A", "Oven B"}, grid.Rows.Cast(Of DataGridViewRow).Take(2).Select(Function(r) CStr(r.Cells("WelvimexName").Value)))
            Assert.Contains("Oven B On-Line", log())
        End Using
    End Sub
End Class
