Imports System.Data
Imports System.Windows.Forms

Public Class ScreensTests
    Implements IDisposable
    ' A controller's holding registers, as the MCT4 downloader reaches them through IModbusClient.
    Private Class RegisterMap
        Implements IModbusClient
        Public ReadOnly Registers As New Dictionary(Of Integer, Integer)
        Public Property SlaveAddress As Byte Implements IModbusClient.SlaveAddress
        Public Function WriteMultipleRegisters(startAddress As Integer, values() As Integer) As Boolean Implements IModbusClient.WriteMultipleRegisters
            For i = 0 To values.Length - 1
                Registers(startAddress + i) = values(i)
            Next
            Return True
        End Function
        Public Function ReadHoldingRegisters(startAddress As Integer, count As Integer) As Integer() Implements IModbusClient.ReadHoldingRegisters
            Return Enumerable.Range(startAddress, count).Select(Function(a) If(Registers.ContainsKey(a), Registers(a), 0)).ToArray()
        End Function
    End Class

    ' The MCT4 editor's profile table, as its download button hands it on: one row per step.
    Private Shared Function Profile(ParamArray steps As Object()()) As DataTable
        Dim table As New DataTable()
        For Each c In {"ProfileName", "RampUnits", "DwellUnits", "StepType", "TargetSP1", "Hours", "Minutes", "JumpStep", "JumpCount", "EventOut2"}
            table.Columns.Add(c)
        Next
        For Each values In steps
            Dim row = table.NewRow()
            row("ProfileName") = "Cure"
            row("RampUnits") = "HH:MM"
            row("DwellUnits") = "HH:MM"
            For i = 0 To values.Length - 1 Step 2
                row(CStr(values(i))) = values(i + 1)
            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function

    <Fact>
    Public Sub Mct4ProgramDownloadsThenStartsHoldsAndStops()
        Dim controller As New RegisterMap()
        Dim manager As New DataTableProgramManager(controller)
        Dim table = Profile({"StepType", "Ramp", "TargetSP1", "250", "Hours", "2", "Minutes", "30", "EventOut2", "On"},
                            {"StepType", "Soak", "Hours", "1", "Minutes", "45"})
        Assert.True(manager.LoadAndDownloadDataTableProgramAsync(table).Result)
        Dim r = controller.Registers
        Dim header = MCT4ProgramDownloader.HeaderAddr
        ' The converter closes the program with an End step.
        Assert.Equal({3, 0, 0}, {r(header), r(header + 1), r(header + 2)})
        Dim step1 = MCT4ProgramDownloader.StepBase
        Assert.Equal({CInt(StepType.Ramp), 250, 230, 2}, {r(step1), r(step1 + 1), r(step1 + 5), r(step1 + 9)})
        Assert.Equal({CInt(StepType.Soak), 145}, {r(step1 + 10), r(step1 + 16)})
        Assert.Equal(CInt(StepType.EndStep), r(step1 + 20))

        Assert.True(manager.StartProgram(1))
        ' Start step and run control as the panel writes them (registers 14 and 15).
        Assert.Equal({1, 0}, {r(14), r(15)})
        manager.HoldProgram()
        Assert.Equal(1, r(15))
        manager.StopProgram()
        Assert.Equal(2, r(15))
    End Sub

    <Fact>
    Public Sub Mct4ProgramThatFailsValidationIsNotSent()
        Dim controller As New RegisterMap()
        Dim manager As New DataTableProgramManager(controller)
        ' A jump to a step that does not come before it.
        Dim table = Profile({"StepType", "Soak", "Hours", "1"}, {"StepType", "Jump", "JumpStep", "5", "JumpCount", "2"})
        Assert.NotEmpty(manager.ValidateDataTableProgram(table))
        Assert.False(manager.ProcessDataTableProgram(table, True).Result)
        Assert.Empty(controller.Registers)
    End Sub

    <Fact>
    Public Sub ProfileEditorStepsUndoAndRedo()
        Dim profile As New DataTable()
        For Each c In {"StepType", "EventOut1"}
            profile.Columns.Add(c, GetType(String))
        Next
        profile.Columns.Add("Hours", GetType(Integer))
        Dim undo As New UndoRedoManager()
        undo.ExecuteCommand(New InsertStepCommand(profile, 0, "Ramp Time"))
        undo.ExecuteCommand(New InsertStepCommand(profile, 1, "End"))
        profile.Rows(0)("Hours") = 3
        undo.ExecuteCommand(New DeleteStepCommand(profile, 0))
        Assert.Equal({"End"}, profile.Rows.Cast(Of DataRow).Select(Function(row) row("StepType").ToString()))

        undo.Undo()
        Assert.Equal({"Ramp Time", "End"}, profile.Rows.Cast(Of DataRow).Select(Function(row) row("StepType").ToString()))
        Assert.Equal(3, profile.Rows(0)("Hours"))
        undo.Undo()
        Assert.Equal(1, profile.Rows.Count)
        Assert.True(undo.CanRedo)
        undo.Redo()
        Assert.Equal("Off", profile.Rows(1)("EventOut1"))
        undo.ExecuteCommand(New InsertStepCommand(profile, 0, "Soak"))
        Assert.False(undo.CanRedo)
    End Sub
    <Fact>
    Public Sub ProfileEditorLoadsAWelvimexProfileFromTheController()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.51"),
              comPort As New AxMBAXPLib.AxMbaxp With {.Connection = 0, .IPAddr1 = 127, .IPAddr2 = 0, .IPAddr3 = 0, .IPAddr4 = 51, .ConnectTimeout = 1000},
              editor As New ProfileEditor()
            controller.Start()
            For i = 0 To 19
                controller.Register(1, 18606 + i) = CUShort(AscW(If(i < 4, "Cure"(i), " "c)))
            Next
            ' Step 1: ramp 2:30:00 to 250; step 2: end.
            controller.Register(1, 19094) = 1928
            controller.Register(1, 19096) = 2
            controller.Register(1, 19098) = 30
            Dim sp = BitConverter.GetBytes(250.0F)
            controller.Register(1, 19114) = BitConverter.ToUInt16(sp, 0)
            controller.Register(1, 19115) = BitConverter.ToUInt16(sp, 2)
            controller.Register(1, 19146) = 63
            controller.Register(1, 19094 + 170) = 27
            controller.Register(1, 19170 + 170) = 47
            Dim view As IProfileEditor = editor
            view.TempProfile = view.GetProfile()
            view.ProfileLstBx.Items.Add("3:Cure")
            view.ProfileLstBx.SelectedIndex = 0
            ReadProfile.FromWELVIMEX(Nothing, comPort, New SetupInfo With {.NetworkAddr = 1}, view)

            Assert.Equal(3US, controller.Register(1, 18888))
            Assert.Equal("Cure", view.ProfileNameTxBx.Text)
            Assert.Equal({"Ramp Time", "End"}, view.StepLstBx.Items.Cast(Of String)())
            Dim ramp = view.TempProfile.Rows(0)
            Assert.Equal({2, 30, 0}, {ramp("Hours"), ramp("Minutes"), ramp("Seconds")})
            Assert.Equal(250.0, ramp("TargetSP1"))
            Assert.Equal("On", ramp("EventOut1"))
            Assert.Equal("Hold", view.TempProfile.Rows(1)("EndStep1"))
        End Using
    End Sub




    Private Shared Function MainWindow() As MainStartup
        Dim project = GetType(MainStartup).Assembly.GetType("Profile.Utility.My.MyProject")
        Dim forms = project.GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty("MainStartup").GetValue(forms), MainStartup)
    End Function

    Private ReadOnly Slots As New List(Of Integer)

    Private Shared Function Port(n As Integer) As AxMBAXPLib.AxMbaxp
        Dim window = MainWindow()
        Return CType(window.GetType().GetProperty("AxMbaxp" & n, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(window), AxMBAXPLib.AxMbaxp)
    End Function

    ' After each job its slots are switched off as on removing a controller: the panel's timers stop
    ' and the connection polls no more.
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each n In Slots
            Dim panel = GetType(MainStartup).GetField("ControlMain" & n).GetValue(Nothing)
            For Each timer In GetType(Main1).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(Timer))
                CType(timer.GetValue(panel), Timer)?.Stop()
            Next
            DisableComs.Address(Port(n), Nothing, New SetupInfo())
            ' The slot's settings, saved by a job, hold only what the test set: another class's start would read them.
            IO.File.Delete(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings", $"SettingsWELVIMEX{n}.XML"))
        Next
    End Sub

    ' Slot n as the start wires it (SelectForm.Used hands these to each form of the slot): its
    ' settings, its panel named ControlMainN, and MainStartup's connection N pointed at a
    ' controller stand-in on 127.0.0.(60+n).
    Private Function Slot(n As Integer, controller As ControllerStandIn.ModbusController) As Main1
        Slots.Add(n)
        Dim window = MainWindow()
        Dim port = ScreensTests.Port(n)
        ' The poll rates the start sets.
        window.GetType().GetMethod("ConfigureUpdateRates", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(window, Nothing)
        port.Connection = 0 : port.IPAddr1 = 127 : port.IPAddr2 = 0 : port.IPAddr3 = 0 : port.IPAddr4 = CShort(60 + n) : port.ConnectTimeout = 1000
        GetType(MainStartup).GetField("SetupInfo" & n).SetValue(Nothing, New SetupInfo With {.NetworkAddr = 1, .WelvimexNumber = n, .WELVIMEXRowNumber = CShort(n - 1)})
        controller.Start()
        Dim panel = CType(GetType(MainStartup).GetField("ControlMain" & n).GetValue(Nothing), Main1)
        panel.Name = "ControlMain" & n
        Return panel
    End Function

    ' A designer control (a Friend WithEvents field) of a form or panel.
    Private Shared Function Find(Of T)(owner As Object, name As String) As T
        Return CType(owner.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(owner), T)
    End Function

    ' The form of this slot that the program opened.
    Private Shared Function Opened(Of T As Form)(title As String) As T
        Return Application.OpenForms.OfType(Of T)().Single(Function(f) f.Text = title)
    End Function


    Private Shared Sub Click(item As Object)
        If TypeOf item Is ToolStripItem Then
            CType(item, ToolStripItem).PerformClick()
            Return
        End If
        item.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(item, {EventArgs.Empty})
    End Sub

    ' The operator at the program's dialogs while a job runs: message boxes are answered Yes, the
    ' on-screen keyboard gets the next of the given entries, a file dialog the next file name, the
    ' off-line editor's controller choice is a WELVIMEX.
    Private Class User
        Implements IDisposable
        Private ReadOnly Entries As New Queue(Of String)
        Public ReadOnly Files As New Queue(Of String)
        ' What the operator does in a window the program shows modally, once it is ready (True when
        ' done), before closing it.
        Public WorkIn As Func(Of Form, Boolean)
        Private WithEvents Poll As New Timer With {.Interval = 50}
        Public Sub New(ParamArray typed As String())
            Array.ForEach(typed, AddressOf Entries.Enqueue)
            Poll.Start()
        End Sub
        Private Sub Poll_Tick(sender As Object, e As EventArgs) Handles Poll.Tick
            For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                If f.GetType().Name = "MessageBoxForm" Then f.DialogResult = DialogResult.Yes
                If f.GetType().Name = "DialogForm" AndAlso f.Visible AndAlso Files.Count > 0 Then
                    Dim dialog = f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                    Dim field = Function(name As String) GetType(FileDialog).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)
                    CType(field("fileNameComboBox"), ComboBox).Text = Files.Dequeue()
                    CType(field("openSaveButton"), Button).PerformClick()
                End If
                If TypeOf f Is ProfileEditSelection AndAlso f.Visible Then
                    Find(Of CheckBox)(f, "WELVIMEXChkBx").Checked = True
                    f.Close()
                End If
                If WorkIn IsNot Nothing AndAlso f.Modal AndAlso f.Visible AndAlso f.GetType().Name <> "MessageBoxForm" Then
                    Dim work = WorkIn
                    WorkIn = Nothing
                    ' A timer of its own, so that this one goes on answering the boxes the work opens.
                    Dim turn As New Timer With {.Interval = 100}
                    AddHandler turn.Tick, Sub()
                                              turn.Stop()
                                              If Not work(f) Then
                                                  turn.Start()
                                                  Return
                                              End If
                                              turn.Dispose()
                                              f.Close()
                                          End Sub
                    turn.Start()
                End If
                If TypeOf f Is Keyboard1 AndAlso f.Visible AndAlso Entries.Count > 0 Then
                    Find(Of TextBox)(f, "Display1").Text = Entries.Dequeue()
                    f.DialogResult = DialogResult.OK
                End If
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Poll.Dispose()
        End Sub
    End Class

    ' A float as the program writes it: low word first.
    Private Shared Function Float(controller As ControllerStandIn.ModbusController, address As Integer) As Single
        Return BitConverter.ToSingle(BitConverter.GetBytes(controller.Register(1, address)).Concat(BitConverter.GetBytes(controller.Register(1, address + 1))).ToArray(), 0)
    End Function

    ' The off-line editor, as the main window's Profile Editor menu opens it (for a WELVIMEX).
    <Fact>
    Public Sub OffLineProfileIsCreatedExportedToFileAndExcelAndImportedAgain()
        Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Using user As New User()
            ' A supervisor allowed to edit profiles off line is logged in.
            MainStartup.Menus.SupOfflineProfileBtn = True
            Display.StartUpSupMenus()
            Click(Find(Of ToolStripMenuItem)(MainWindow(), "ProfileEditorMenuItem"))
            Using editor = Opened(Of ProfileEditor)("Profile Editor Main")
                Dim view As IProfileEditor = editor
                Click(Find(Of Control)(editor, "CreateProfileBtn"))
                Find(Of ComboBox)(editor, "StepTypeCmboBx").SelectedItem = "Ramp Time"
                view.ProfileNameTxBx.Text = "Cure"
                user.Files.Enqueue(IO.Path.Combine(folder, "cure.xml"))
                Click(Find(Of Control)(editor, "ExportBtn"))
                user.Files.Enqueue(IO.Path.Combine(folder, "cure.xls"))
                Click(Find(Of Control)(editor, "ExcelExportBtn"))
                Dim sheet = IO.File.ReadAllText(IO.Path.Combine(folder, "cure.xls"))
                Assert.Contains("Cure Profile Table", sheet)
                Assert.Contains("Ramp Time", sheet)

                Click(Find(Of Control)(editor, "CreateProfileBtn"))
                Assert.Equal({"NewProfile", "Select Step Type"}, {view.ProfileNameTxBx.Text, view.StepLstBx.Items(0)})
                user.Files.Enqueue(IO.Path.Combine(folder, "cure.xml"))
                Click(Find(Of Control)(editor, "ImportBtn"))
                Assert.Equal("Cure", view.ProfileNameTxBx.Text)
                Assert.Equal({"Ramp Time"}, view.StepLstBx.Items.Cast(Of String)())
            End Using
        End Using
        IO.Directory.Delete(folder, True)
    End Sub
    <Fact>
    Public Sub PanelProfileEditorSendsAProfileToAnEmptySlotAndDeletesIt()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.80"), user As New User()
            Dim panel = Slot(20, controller)
            GetType(Main1).GetMethod("InitializeChartAndCommunication", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel, Nothing)
            ' The controller's map: slot 1 holds profile 1.
            controller.Register(1, 48002) = 1
            Dim listed As String = Nothing, sent As UShort
            user.WorkIn = Function(f)
                              Dim view As IProfileEditor = CType(f, IProfileEditor)
                              If view.ProfileLstBx.Items.Count < 40 Then Return False
                              view.ProfileLstBx.SelectedIndex = 0
                              ' The steps as the editor inserts them, then edited.
                              Dim profile = view.GetProfile()
                              Dim steps As New UndoRedoManager()
                              steps.ExecuteCommand(New InsertStepCommand(profile, 0, "Ramp Time"))
                              steps.ExecuteCommand(New InsertStepCommand(profile, 1, "End"))
                              profile.Rows(0)("Hours") = 2
                              profile.Rows(0)("TargetSP1") = 250
                              view.TempProfile = profile
                              view.ProfileNameTxBx.Text = "Cure"
                              Click(Find(Of Control)(f, "UpdateControllerBtn"))
                              listed = view.ProfileLstBx.Items(0).ToString()
                              sent = controller.Register(1, 18890)
                              Click(Find(Of Control)(f, "DeleteProfileBtn"))
                              Return True
                          End Function
            Click(Find(Of ToolStripMenuItem)(panel, "ProfilesMenuItem"))
            ' Profile 1 takes the name and the steps: a ramp of 2 h to 250, then the end.
            Assert.Equal({"1:Cure", "1375"}, {listed, CStr(sent)})
            Assert.Equal("Cure", String.Concat(Enumerable.Range(18606, 4).Select(Function(a) ChrW(controller.Register(1, a)))))
            Assert.Equal({1928US, 2US, 27US}, {controller.Register(1, 19094), controller.Register(1, 19096), controller.Register(1, 19094 + 170)})
            Assert.Equal(250.0F, Float(controller, 19114))
            ' Deleting clears profile 1 on the controller.
            Assert.Equal({1US, 1772US}, {controller.Register(1, 18888), controller.Register(1, 18890)})
        End Using
    End Sub
End Class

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
        Public ReadOnly Main As MainStartup

        Public Sub New()
            ' Profiles 1 and 2 of the WELVIMEX are named "Cure" and "Bake", one character a register.
            For i = 0 To 3
                Oven.Register(1, 16886 + i) = CUShort(AscW("Cure"(i)))
                Oven.Register(1, 16926 + i) = CUShort(AscW("Bake"(i)))
            Next
            Oven.Register(1, 240) = &H3330US ' slot 2 holds a limit module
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
            Person.LogIn("sue", "Oven#2026")
        End Sub

        ' The controllers stop answering and the files the class made go, so the next class starts with none.
        Public Sub Dispose() Implements IDisposable.Dispose
            KillComs.Now()
            For Each controller In {Oven, Pm, Chamber}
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
    ' (disabled, its menus with it), and when it answers again the tab comes back on line.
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
    End Sub

    <Fact>
    Public Sub PmPanelFollowsItsController()
        SetFloat(Plant.Pm, 360, 151) ' the PM's loop 1 process value
        Dim pm = Person.C(Of Label)(Panel(2), "ZoneValue1")
        Assert.True(Person.WaitFor(Function() pm.Text.StartsWith("151")), pm.Text)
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
        Person.C(Of ComboBox)(control, "RampScaleCmboBx1").SelectedIndex = 1
        Person.C(Of ComboBox)(control, "RampActionCmboBx1").SelectedIndex = 2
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
        Assert.Equal("1:Cure", profiles.Items(0))
        profiles.SelectedIndex = 0
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(profiles, {EventArgs.Empty})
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

    <Fact>
    Public Sub TuningWritesTheGainAndStartsThenCancelsAutotune()
        Dim oven = Panel(1)
        Person.Choose(oven, "TuningMenuItem")
        Dim tune = Person.Open(Of Tune)()
        Person.Typed.Enqueue("12.5")
        Click(tune, "HeatPBBtn1")
        Assert.Equal(12.5F, Float(Plant.Oven, 4066))
        Click(tune, "StartBtn1")
        Assert.Equal({106US, "Cancel Autotune"}, {Plant.Oven.Register(1, 4020), Person.C(Of Button)(tune, "StartBtn1").Text})
        Click(tune, "StartBtn1")
        Assert.Equal({59US, "Start Autotune"}, {Plant.Oven.Register(1, 4020), Person.C(Of Button)(tune, "StartBtn1").Text})
        Click(tune, "ReturnBtn")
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

    ' Batch Setup enables the batch entries, Map Product ID maps a product to profile 2, and the product scanned
    ' into Batch User Input makes profile 2 the panel's profile and the controller's active profile.
    <Fact>
    Public Sub ScannedProductMappedToAProfileMakesItTheActiveProfile()
        Dim oven = Panel(1)
        Person.Choose(oven, "BatchSetupMenuItem")
        Dim setup = Person.Open(Of ScanSetup)()
        Click(setup, "EnableBtn")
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
        grid.CurrentCell = grid.Rows(2).Cells(1) ' the product ID
        grid.BeginEdit(True)
        grid.EditingControl.Text = "P-100"
        grid.EndEdit()
        Assert.Equal("2:Bake", Person.C(Of ComboBox)(oven, "ProfileCmBx").SelectedItem)
        Assert.Equal(2US, Plant.Oven.Register(1, 16558))
        Click(input, "ReturnBtn")
    End Sub
End Class
