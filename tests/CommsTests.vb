Imports System.Drawing
Imports System.Windows.Forms
Imports AxMBAXPLib
Imports ControllerStandIn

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

    ' The program's own default instances (Program.Main shows MainStartup's) and their Friend controls.
    Private Shared Function Forms(Of T)(name As String) As T
        Dim project = GetType(MainStartup).Assembly.GetType("Profile.Utility.My.MyProject")
        Dim all = project.GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        Return CType(all.GetType().GetProperty(name).GetValue(all), T)
    End Function

    Private Shared Function C(Of T)(owner As Object, name As String) As T
        Return CType(owner.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(owner), T)
    End Function

    Private Shared Sub Pump(seconds As Double)
        Dim until = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' Types the queued entries into the program's keypad and answers its message boxes. The test
    ' runner's arguments are taken as a controller command whose refusal closes the main window:
    ' the File menu is greyed meanwhile, so the window refuses to close and the start carries on.
    Private Class Operator1
        Implements IDisposable
        Public ReadOnly Typed As New Queue(Of String)
        Public ReadOnly Said As New List(Of String)
        Private WithEvents Poll As New Timer With {.Interval = 50}
        Public Sub New()
            Poll.Start()
        End Sub
        Private Sub Poll_Tick(sender As Object, e As EventArgs) Handles Poll.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If TypeOf f Is Keyboard1 AndAlso f.Visible AndAlso Typed.Count > 0 Then
                    C(Of TextBox)(f, "Display1").Text = Typed.Dequeue()
                    f.DialogResult = DialogResult.OK
                ElseIf f.GetType().Name.Contains("MessageBox") Then
                    Said.Add(String.Join(" ", f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))))
                    If Said.Last().Contains("Incorrect Command Line") Then C(Of ToolStripMenuItem)(Forms(Of MainStartup)("MainStartup"), "FileMenuItem").Enabled = False
                    f.DialogResult = DialogResult.OK
                End If
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Poll.Dispose()
        End Sub
    End Class

    ' Shows the main window as Program.Main does, then runs the normal start's listing of the
    ' configured controllers (Populate.GridView), which the command-line refusal skipped.
    Private Shared Function Started() As MainStartup
        Dim main = Forms(Of MainStartup)("MainStartup")
        If Not main.Visible Then
            main.Show()
            Pump(3)
            C(Of ToolStripMenuItem)(main, "FileMenuItem").Enabled = True
        End If
        Populate.GridView()
        Return main
    End Function

    ' A supervisor (kept in the user store as the Security window keeps users) logs in through the
    ' Login window, with the default rights the program writes when its first controller is added.
    Private Shared Sub LogInSupervisor()
        SaveMenuPw.MenuItems()
        If MainStartup.UserTable.Columns.Count = 0 Then
            For Each column In {"FullName", "UserName", "Password", "Role", "CreateTime", "Pin"}
                MainStartup.UserTable.Columns.Add(column, GetType(String))
            Next
        End If
        MainStartup.UserTable.Rows.Add("Sue", User.Encrypt("sue"), User.Encrypt("Oven#2026"), User.Encrypt("Supervisor"), User.Encrypt(Now.ToString()), User.Encrypt(""))
        Using login As New Login1()
            login.Show()
            C(Of TextBox)(login, "UserNameTxBx").Text = "sue"
            C(Of TextBox)(login, "PasswordTxBx").Text = "Oven#2026"
            C(Of Button)(login, "LoginBtn").PerformClick()
        End Using
    End Sub

    ' Job: in the started program a supervisor (auto-login, default rights) opens a controller's
    ' Control window from its panel's menu, puts loop 1 in Auto, types a setpoint on the keypad
    ' and picks the ramp scale and action; each reaches the controller's registers.
    <Fact>
    Public Sub ControlWindowWritesModeSetpointAndRampToTheController()
        Dim file = IO.Path.Combine(SettingsFolder, "SettingsWELVIMEX9.XML")
        IO.Directory.CreateDirectory(SettingsFolder)
        Dim info As New SetupInfo With {.WelvimexName = "Oven 9", .IPAddress = "127.0.0.75", .SaveFlag = GlobalVariables.Version, .WelvimexNumber = 9, .WELVIMEXRowNumber = 8, .NetworkAddr = 1, .ComPortNumber = 9, .WELVIMEXConfig = "1", .Loop1 = "YES", .ZoneName1 = "Air"}
        info.ComPortArray(0) = 9
        Assert.True(File1.SaveXML(file, info, GetType(SetupInfo)))
        Using controller As New ModbusController("127.0.0.75"), user As New Operator1()
            controller.Start()
            Dim main = Started()
            MainStartup.Menus.AutoLoginCmbBx = "Supervisor"
            SaveMenuPw.MenuItems()
            C(Of TabControl)(main, "MainTab").SelectedTab = MainStartup.WELVIMEX9
            Pump(1)
            C(Of ToolStripMenuItem)(MainStartup.ControlMain9, "ControlMenuItem").PerformClick()
            Dim control = Forms(Of Control1)("IControl9")
            Assert.True(control.Visible)
            controller.Register(1, 2814) = 10US ' the loop's active mode, as the controller reports it
            C(Of Button)(control, "Auto1Btn").PerformClick()
            Assert.Equal(10US, controller.Register(1, 2730))
            Assert.Equal("Auto", C(Of Label)(control, "Cmode1Label").Text)
            user.Typed.Enqueue("123.5")
            C(Of Button)(control, "SPBtn1").PerformClick()
            Dim bytes = BitConverter.GetBytes(123.5F)
            Assert.Equal({BitConverter.ToUInt16(bytes, 0), BitConverter.ToUInt16(bytes, 2)}, {controller.Register(1, 2782), controller.Register(1, 2783)})
            C(Of ComboBox)(control, "RampScaleCmboBx1").SelectedIndex = 1
            C(Of ComboBox)(control, "RampActionCmboBx1").SelectedIndex = 2
            Assert.Equal(57US, controller.Register(1, 2796))
            Assert.Equal(85US, controller.Register(1, 2794))
            Assert.DoesNotContain(user.Said, Function(s) s.Contains("Object reference") OrElse s.Contains("Conversion from"))
            control.Hide()
            For Each name In {"ArrayTimer", "DataTimer", "ChartTimer", "AlarmTimer"}
                C(Of Timer)(MainStartup.ControlMain9, name).Enabled = False
            Next
            KillComs.Now()
            MainStartup.Menus.AutoLoginCmbBx = "None"
            main.Hide()
        End Using
        IO.File.Delete(file)
    End Sub

    ' Job: with scanning on, Settings > Add PM, switched to Ethernet, scans: the sweep of this PC's
    ' address range on port 502 lists the controllers that answer. Only the loopback range is
    ' swept here.
    <Fact>
    Public Sub PmScanListsTheControllersThatAnswerInTheRange()
        Using a As New ModbusController("127.0.0.9"), b As New ModbusController("127.0.0.200"), user As New Operator1()
            a.Start()
            b.Start()
            Dim main = Started()
            LogInSupervisor()
            MainStartup.ScanEnabled = True
            C(Of ToolStripMenuItem)(main, "AddNewPMMenuItem").PerformClick()
            Dim form = Forms(Of PM_Setup)("PM_Setup")
            C(Of CheckBox)(form, "ModbusRTUCkBx").Checked = False
            C(Of Label)(form, "IPLbl1").Text = "127.0.0.1"
            C(Of Label)(form, "IPLbl1").Visible = True
            For Each name In {"IPlbl2", "IPLbl3", "IPLbl4", "IPLbl5", "IPLbl6"}
                C(Of Label)(form, name).Visible = False
            Next
            C(Of Button)(form, "ScanBtn").PerformClick()
            Dim found = C(Of ListBox)(form, "IPAddressLstBx").Items.Cast(Of String)()
            Assert.Contains("127.0.0.9", found)
            Assert.Contains("127.0.0.200", found)
            Assert.DoesNotContain("127.0.0.8", found)
            MainStartup.ScanEnabled = False
            form.Close()
            C(Of ToolStripMenuItem)(main, "LogoutMenuItem").PerformClick()
            main.Hide()
        End Using
    End Sub

    Private Shared Function Saved(address As String) As SetupInfo
        For Each file In IO.Directory.GetFiles(SettingsFolder, "SettingsWELVIMEX*.XML")
            Dim info = GetSetupInfo.ReadFile(New SetupInfo, IO.Path.GetFileName(file))
            If info.IPAddress = address Then Return info
        Next
        Return Nothing
    End Function

    ' Job: a supervisor adds a PM (Ethernet, units F), a WELVIMEX, an MCT4 and a D4T through their
    ' setup forms, each address typed on the keypad; all are saved, all but the D4T are listed in
    ' the network view, and Settings > Comms moves the PM to another address.
    <Fact>
    Public Sub ControllersAddedThroughTheirSetupFormsAreSavedAndTheirAddressEdited()
        Using welvimex As New ModbusController("127.0.0.81"), pm As New ModbusController("127.0.0.9"), moved As New ModbusController("127.0.0.10"),
              mct4 As New ModbusController("127.0.0.83"), d4t As New ModbusController("127.0.0.82"), f4 As New ModbusController("127.0.0.84"), user As New Operator1()
            For Each controller In {welvimex, pm, moved, mct4, d4t, f4}
                controller.Start()
            Next
            Dim menusFile = IO.Path.Combine(SettingsFolder, "SettingsF4TM.XML")
            Dim hadMenus = IO.File.Exists(menusFile)
            pm.Register(1, 1838) = 30US ' a PM answers its identity register with 30 or 15
            ' A WELVIMEX's part number, one character a register from 16 (character 11 is its loop
            ' configuration), of unit 0: the Ethernet path sets no Modbus address.
            For i = 0 To 14
                welvimex.Register(0, 16 + i) = CUShort(AscW("F4T1D1AAAAA1AAA"(i)))
            Next
            Dim main = Started()
            LogInSupervisor()
            Dim grid = C(Of DataGridView)(main, "DataGridView1")
            Dim listed = Function(address As String) grid.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells("NetworkAddress").Value) = address)

            C(Of ToolStripMenuItem)(main, "AddNewPMMenuItem").PerformClick()
            Dim pmForm = Forms(Of PM_Setup)("PM_Setup")
            C(Of CheckBox)(pmForm, "ModbusRTUCkBx").Checked = False
            user.Typed.Enqueue("127.0.0.9")
            C(Of Button)(pmForm, "IPaddressBtn").PerformClick()
            Assert.Contains(user.Said, Function(s) s.Contains("PM or RUI Connection Sucessful"))
            C(Of TextBox)(pmForm, "UnitsTxBx1").Text = "F"
            C(Of Button)(pmForm, "ExitButton").PerformClick()
            Dim row = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("NetworkAddress").Value) = "127.0.0.9")
            Assert.Equal(ChrW(176) & "F", Saved("127.0.0.9").Unit1)

            C(Of ToolStripMenuItem)(main, "AddWELVIMEXMenuItem").PerformClick()
            Dim setup = Forms(Of Setup)("Setup")
            Pump(6) ' the Communications page's first scan tick claims the controller's slot
            user.Typed.Enqueue("127.0.0.81")
            C(Of Button)(setup, "IPaddressBtn").PerformClick()
            C(Of Button)(setup, "ExitButton").PerformClick()
            Assert.True(listed("127.0.0.81") And listed("127.0.0.9"))
            Assert.NotNull(Saved("127.0.0.81"))

            C(Of ToolStripMenuItem)(main, "AddNewMCT4OnlineMenuItem").PerformClick()
            Dim mct4Form = Forms(Of MCT4Setup)("MCT4Setup")
            user.Typed.Enqueue("127.0.0.83")
            C(Of Button)(mct4Form, "IPaddressBtn").PerformClick()
            C(Of Button)(mct4Form, "ExitButton").PerformClick()
            Assert.True({"127.0.0.9", "127.0.0.81", "127.0.0.83"}.All(listed)) ' each in its own row
            Assert.Equal(20, CInt(Saved("127.0.0.83").F4ChannelNumber))

            C(Of ToolStripMenuItem)(main, "AddNewD4TOnlineMenuItem").PerformClick()
            Dim d4tForm = Forms(Of D4TSetup)("D4TSetup")
            user.Typed.Enqueue("127.0.0.82")
            C(Of Button)(d4tForm, "IPaddressBtn").PerformClick()
            C(Of Button)(d4tForm, "ExitButton").PerformClick()
            Assert.NotNull(Saved("127.0.0.82"))

            C(Of ToolStripMenuItem)(main, "AddNewF4MenuItem").PerformClick()
            Dim f4Form = Forms(Of F4Setup)("F4Setup")
            C(Of CheckBox)(f4Form, "ModbusRTUCkBx").Checked = False
            user.Typed.Enqueue("127.0.0.84")
            C(Of Button)(f4Form, "IPaddressBtn").PerformClick()
            C(Of Button)(f4Form, "ExitButton").PerformClick()
            Assert.True(listed("Server #:127.0.0.84 .ID:1")) ' an F4 row shows its server and unit

            grid.CurrentCell = row.Cells(0)
            Dim slot = C(Of AxMBAXPLib.AxMbaxp)(main, "AxMbaxp1")
            slot.Connection = 3 ' as the PM's slot stands after a serial (RTU) setup on COM3
            C(Of ToolStripMenuItem)(main, "CommsMenuItem").PerformClick()
            Dim comms = Forms(Of Comms)("Comms")
            user.Typed.Enqueue("127.0.0.10")
            C(Of Button)(comms, "IPaddressBtn").PerformClick()
            C(Of Button)(comms, "ExitButton").PerformClick()
            Assert.True(listed("127.0.0.10"))
            Assert.Equal(ChrW(176) & "F", Saved("127.0.0.10").Unit1)
            Assert.Equal(0, CInt(slot.Connection)) ' back on Ethernet
            KillComs.Now()
            For Each file In IO.Directory.GetFiles(SettingsFolder, "SettingsWELVIMEX*.XML")
                IO.File.Delete(file)
            Next
            If Not hadMenus Then IO.File.Delete(menusFile) ' the menu rights the added controllers wrote
            C(Of ToolStripMenuItem)(main, "LogoutMenuItem").PerformClick()
            main.Hide()
        End Using
    End Sub
End Class
