Imports System.Reflection
Imports System.Windows.Forms

' The profile editors' jobs, each from the program's own start: a WELVIMEX and an MCT4 added through Add Controller
' against controller stand-ins, a supervisor made through Security, each panel shown, the supervisor logged in; each
' job through the editors' menus, buttons and boxes.
Public Class ProfileTests
    Implements IClassFixture(Of ProfileTests.Works)

    Public Class Works
        Implements IDisposable
        Public ReadOnly Person As New Person()
        Public ReadOnly Oven As ControllerStandIn.ModbusController = Person.StandIn("127.0.0.31")
        Public ReadOnly Chamber As New ControllerStandIn.ModbusController("127.0.0.33")
        Public ReadOnly Main As MainStartup
        Public ReadOnly Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName

        Public Sub New()
            Chamber.Start()
            Main = Person.Start()
            Person.AddWelvimex("127.0.0.31", "Oven A")
            Person.AddMCT4("127.0.0.33", "Chamber C")
            Person.AddUser("Sue Super", "sue", "Oven#2026", "Supervisor")
            ' Each panel is shown once (a panel loads when first shown, with the logged-out menus), then the
            ' supervisor logs in.
            For Each shown In {MainStartup.ControlMain1, MainStartup.ControlMain2}
                Person.C(Of TabControl)(Main, "MainTab").SelectedTab = CType(shown.Parent, TabPage)
                Person.Pump(2)
            Next
            Person.LogIn("sue", "Oven#2026")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            KillComs.Now()
            Oven.Dispose()
            Chamber.Dispose()
            For Each file In IO.Directory.GetFiles(Person.SettingsFolder)
                IO.File.Delete(file)
            Next
            IO.Directory.Delete(Folder, True)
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
        Person.Pump(0.5)
    End Sub

    ' Typed into a box, then focus moves on, as when the user clicks elsewhere.
    Private Sub Enter(form As Form, box As String, text As String, next1 As String)
        form.Activate()
        Person.C(Of Control)(form, box).Focus()
        Person.C(Of Control)(form, box).Text = text
        Person.C(Of Control)(form, next1).Focus()
        Person.Pump(0.5)
    End Sub

    ' What the user does in a dialog the next click opens modally; True once done.
    Private Sub InDialog(Of T As Form)(work As Func(Of T, Boolean))
        Dim turn As New Timer With {.Interval = 200}
        AddHandler turn.Tick, Sub()
                                  Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                  If f Is Nothing Then Return
                                  turn.Stop()
                                  If work(f) Then turn.Dispose() Else turn.Start()
                              End Sub
        turn.Start()
    End Sub

    ' The file name typed into the next file dialog, then Open or Save pressed.
    Private Sub FileDialogTakes(path As String)
        Dim turn As New Timer With {.Interval = 100}
        AddHandler turn.Tick, Sub()
                                  Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = "DialogForm" AndAlso x.Visible)
                                  If f Is Nothing Then Return
                                  turn.Dispose()
                                  Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
                                  Dim dialog = f.GetType().GetField("owner", flags).GetValue(f)
                                  CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = path
                                  CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
                              End Sub
        turn.Start()
    End Sub

    ' The text typed into the next input box of this title, then OK pressed.
    Private Sub InputBoxTakes(title As String, text As String)
        Dim turn As New Timer With {.Interval = 100}
        AddHandler turn.Tick, Sub()
                                  Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Text = title AndAlso x.Visible)
                                  If f Is Nothing Then Return
                                  turn.Dispose()
                                  f.Controls.OfType(Of TextBox)().Single().Text = text
                                  f.DialogResult = DialogResult.OK
                              End Sub
        turn.Start()
    End Sub

    Private Shared Function Rows(grid As DataGridView) As String
        Return String.Join(" ; ", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) $"{r.Cells("StepTypeColumn").Value} {r.Cells("DurationColumn").Value}"))
    End Function

    ' The MCT4 panel's Profiles menu opens the MCT4 program editor: a program of three steps is downloaded into the
    ' controller's program registers and started; the panel holds and stops it.
    <Fact>
    Public Sub Mct4ProgramIsDownloadedStartedHeldAndStopped()
        Dim chamber = Panel(2)
        Person.Choose(chamber, "ProfilesMenuItem")
        Dim editor = Person.Open(Of MCT4ProfileEditor)()
        Assert.NotNull(editor)
        Click(editor, "CreateProfileBtn")
        Dim steps = Person.C(Of ListBox)(editor, "StepLstBx")
        Dim type = Person.C(Of ComboBox)(editor, "StepTypeCmboBx")
        steps.SelectedIndex = 0
        type.SelectedItem = "Ramp Time"
        Person.C(Of ComboBox)(editor, "RampUnitCmBx").SelectedIndex = 0
        Person.C(Of ComboBox)(editor, "DwellUnitCmBx").SelectedIndex = 0
        Enter(editor, "ProfileNameTxBx", "Cure", "SP1TxBx")
        Enter(editor, "SP1TxBx", "250", "HourTxBx")
        Enter(editor, "HourTxBx", "2", "MinTxBx")
        Enter(editor, "MinTxBx", "30", "HourTxBx")
        Click(editor, "InsertAfterBtn")
        type.SelectedItem = "Soak"
        Enter(editor, "HourTxBx", "1", "MinTxBx")
        Click(editor, "InsertAfterBtn")
        type.SelectedItem = "End"
        ' Back on step 1, its own time is shown: the boxes of the step seen before were not saved into it.
        steps.SelectedIndex = 0
        Assert.Equal({"2", "30"}, {Person.C(Of TextBox)(editor, "HourTxBx").Text, Person.C(Of TextBox)(editor, "MinTxBx").Text})

        Person.Answers.Enqueue(DialogResult.Yes) ' start it now
        Person.C(Of Button)(editor, "Button1").PerformClick()
        Assert.True(Person.WaitFor(Function() Person.Said.Any(Function(s) s.Contains("Program is now running"))), String.Join("|", Person.Said))
        Dim reg = Function(a As Integer, n As Integer) Enumerable.Range(a, n).Select(Function(x) CInt(Plant.Chamber.Register(1, x))).ToArray()
        Assert.Equal({3, 0, 0}, reg(3000, 3)) ' three steps, HH:MM
        Assert.Equal({0, 2500, 0, 0, 0, 230, 0}, reg(3010, 7)) ' ramp to 250.0 in 2:30
        Assert.Equal({1, 2500, 0, 0, 0, 0, 100}, reg(3020, 7)) ' soak 1:00
        Assert.Equal(3, reg(3030, 1)(0)) ' end
        Assert.Equal({1, 0}, reg(14, 2)) ' started at step 1

        ' The controller runs it; the panel holds it, then stops it.
        Plant.Chamber.Register(1, 16) = 1US
        Dim status = Person.C(Of Label)(chamber, "ProfileStatusValue1")
        Assert.True(Person.WaitFor(Function() status.Text = "Running"), status.Text)
        Person.Answers.Enqueue(DialogResult.Yes)
        Click(chamber, "ButtonPauseProfile")
        Assert.Equal(1US, Plant.Chamber.Register(1, 15))
        Person.Answers.Enqueue(DialogResult.Yes)
        Click(chamber, "ButtonStartProfile")
        Assert.Equal(2US, Plant.Chamber.Register(1, 15))
        Plant.Chamber.Register(1, 16) = 0US
        Click(editor, "ReturnBtn")
    End Sub

    ' A jump to its own step fails the program's validation: nothing is written. The jump target is kept as typed; a
    ' jump count of 3.5 draws the message of the save before the download.
    <Fact>
    Public Sub Mct4ProgramThatJumpsForwardIsNotDownloaded()
        Plant.Chamber.Register(1, 3000) = 77US
        Person.Choose(Panel(2), "ProfilesMenuItem")
        Dim editor = Person.Open(Of MCT4ProfileEditor)()
        Click(editor, "CreateProfileBtn")
        Dim steps = Person.C(Of ListBox)(editor, "StepLstBx")
        Dim type = Person.C(Of ComboBox)(editor, "StepTypeCmboBx")
        steps.SelectedIndex = 0
        type.SelectedItem = "Soak"
        Enter(editor, "HourTxBx", "1", "MinTxBx")
        Click(editor, "InsertAfterBtn")
        type.SelectedItem = "Jump"
        Enter(editor, "JumpStepTxBx", "2", "JumpCntTxBx")
        Enter(editor, "JumpCntTxBx", "3", "JumpStepTxBx")
        steps.SelectedIndex = 0
        steps.SelectedIndex = 1
        Assert.Equal("2", Person.C(Of TextBox)(editor, "JumpStepTxBx").Text)
        ' A jump count of 3.5 is not a whole number: the save before the download says so.
        Enter(editor, "JumpCntTxBx", "3.5", "JumpStepTxBx")

        Person.C(Of Button)(editor, "Button1").PerformClick()
        Assert.True(Person.WaitFor(Function() Person.Said.Any(Function(s) s.Contains("Failed to download program"))), String.Join("|", Person.Said))
        Assert.Contains(Person.Said, Function(s) s.Contains("not in a correct format"))
        Assert.Equal(77US, Plant.Chamber.Register(1, 3000))
        Click(editor, "ReturnBtn")
    End Sub

    ' The WELVIMEX panel's Profiles menu: the controller's 40 slots listed, a profile file imported (again after a
    ' password locked it, editable), a step inserted and edited, undone and redone, its chart drawn, sent to the first
    ' empty slot, read back from it, sent again to its own profile number and deleted; sent again to a controller that
    ' stopped answering, the user is told.
    <Fact>
    Public Sub PanelProfileEditorImportsEditsSendsReadsAndDeletes()
        Dim file = IO.Path.Combine(AppContext.BaseDirectory, "data", "Cure.xml")
        Dim seen As New List(Of String)
        InDialog(Of ProfileEditorForm)(
            Function(f)
                Dim list = Person.C(Of ListBox)(f, "ProfileListBox")
                If list.Items.Count < 40 Then Return False
                Dim grid = Person.C(Of DataGridView)(f, "StepsGridView")
                seen.Add(list.Items(0).ToString())
                FileDialogTakes(file)
                Click(f, "ImportProfileBtn")
                seen.Add(Rows(grid))
                seen.Add(CStr(Person.C(Of ChartDirector.WinChartViewer)(f, "ChartViewer").Chart IsNot Nothing))
                ' Locked by a password, then the file imported again: its steps can be edited.
                InputBoxTakes("Password", "pw")
                Click(f, "PasswordProtectBtn")
                FileDialogTakes(file)
                Click(f, "ImportProfileBtn")
                seen.Add(CStr(Person.C(Of Button)(f, "InsertAfterBtn").Enabled))

                grid.CurrentCell = grid.Rows(1).Cells("StepTypeColumn")
                Click(f, "InsertAfterBtn")
                Person.C(Of ContextMenuStrip)(f, "StepTypeContextMenu").Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Soak").PerformClick()
                Person.Pump(0.5)
                Dim tabs = Person.C(Of TabControl)(f, "DetailTabControl")
                tabs.SelectedTab = Person.C(Of TabPage)(f, "StepDetailTab")
                Person.Pump(0.5)
                Dim boxes = All(tabs.SelectedTab).OfType(Of TextBox).Where(Function(b) b.Visible).ToList()
                f.Activate()
                boxes(0).Focus()
                boxes(0).Text = "2" ' hours
                boxes(1).Focus()
                Person.Pump(0.5)
                seen.Add(Rows(grid))
                ' Ctrl+Z twice, then Ctrl+Y twice, as the form takes them (KeyPreview).
                For Each key In {Keys.Z, Keys.Z, Keys.Y, Keys.Y}
                    GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.Control Or key)})
                    Person.Pump(0.3)
                    seen.Add(Rows(grid))
                Next

                Person.Answers.Enqueue(DialogResult.Yes) ' the first empty slot
                Click(f, "UpdateControllerBtn")
                Person.WaitFor(Function() list.Items(0).ToString() <> "1: (empty)")
                seen.Add(list.Items(0).ToString())
                ' A step inserted here and not sent, then the slot chosen again: its steps are read from the controller.
                Click(f, "InsertAfterBtn")
                Person.C(Of ContextMenuStrip)(f, "StepTypeContextMenu").Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Soak").PerformClick()
                Person.Pump(0.5)
                seen.Add(CStr(grid.Rows.Count))
                list.SelectedIndex = 1
                list.SelectedIndex = 0
                Person.WaitFor(Function() grid.Rows.Count = 4)
                seen.Add(Rows(grid))
                ' With profile 1 in the controller's map (48002), sent again: written to profile 1 (18888), not a new one.
                Plant.Oven.Register(1, 48000) = 1
                Plant.Oven.Register(1, 48002) = 1
                Dim written As New HashSet(Of Integer), sending = True
                Dim watch As New Threading.Thread(Sub()
                                                      Do While sending
                                                          written.Add(Plant.Oven.Register(1, 18888))
                                                      Loop
                                                  End Sub)
                watch.Start()
                Person.Answers.Enqueue(DialogResult.Yes)
                Click(f, "UpdateControllerBtn")
                sending = False
                watch.Join()
                seen.Add(String.Join(",", written))
                Person.Answers.Enqueue(DialogResult.Yes)
                Click(f, "DeleteProfileBtn")
                Person.WaitFor(Function() list.Items(0).ToString() = "1: (empty)")
                seen.Add(list.Items(0).ToString())
                ' The controller stops answering and the file is sent again: the user is told the profile was not updated.
                FileDialogTakes(file)
                Click(f, "ImportProfileBtn")
                Plant.Oven.Stop()
                Person.Answers.Enqueue(DialogResult.Yes)
                Click(f, "UpdateControllerBtn")
                Plant.Oven.Start()
                seen.Add(CStr(Person.Said.Any(Function(s) s.Contains("The profile was not updated"))))
                f.Close()
                Return True
            End Function)
        Person.Choose(Panel(1), "ProfilesMenuItem")
        Dim imported = "Ramp Time 2:30:00 ; Soak 1:00:00 ; End 0:00:00"
        Dim edited = "Ramp Time 2:30:00 ; Soak 1:00:00 ; Soak 2:00:00 ; End 0:00:00"
        Dim inserted = "Ramp Time 2:30:00 ; Soak 1:00:00 ; Soak 0:00:00 ; End 0:00:00"
        Assert.Equal({"1: (empty)", imported, "True", "True", edited, inserted, imported, inserted, edited, "1:Cure", "5", edited, "1", "1: (empty)", "True"}, seen.ToArray())
    End Sub

    Private Shared Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(All(k)))
    End Function

    ' The off-line Profile Editor (main menu): a profile of three steps exported to a file and to Excel, then imported
    ' back with each step's own values, the ramp step's setpoint box shown when it is picked; a minute of 75 is refused
    ' and lands in no step, and the soak step's deviation does not show on the ramp step.
    <Fact>
    Public Sub OffLineProfileIsExportedToFileAndExcelAndImportedBack()
        InDialog(Of ProfileEditSelection)(Function(f)
                                               Person.C(Of CheckBox)(f, "WELVIMEXChkBx").Checked = True
                                               Click(f, "ReturnBtn")
                                               Return True
                                           End Function)
        Person.Choose(Plant.Main, "ProfileEditorMenuItem")
        Person.Pump(1)
        Dim editor = Person.Open(Of ProfileEditor)()
        Click(editor, "CreateProfileBtn")
        Dim steps = Person.C(Of ListBox)(editor, "StepLstBx")
        Dim type = Person.C(Of ComboBox)(editor, "StepTypeCmboBx")
        steps.SelectedIndex = 0
        type.SelectedItem = "Ramp Time"
        Enter(editor, "ProfileNameTxBx", "Cure", "SP1TxBx")
        Enter(editor, "SP1TxBx", "250", "HourTxBx")
        Enter(editor, "HourTxBx", "2", "MinTxBx")
        Enter(editor, "MinTxBx", "30", "HourTxBx")
        Click(editor, "InsertAfterBtn")
        type.SelectedItem = "Soak"
        Enter(editor, "HourTxBx", "1", "MinTxBx")
        Enter(editor, "MinTxBx", "75", "HourTxBx")
        Assert.Contains(Person.Said, Function(s) s.Contains("Not a valid minute value"))
        Enter(editor, "MinTxBx", "0", "HourTxBx")
        Enter(editor, "GSDevTxBx1", "5", "HourTxBx")
        Click(editor, "InsertAfterBtn")
        type.SelectedItem = "End"
        steps.SelectedIndex = 0
        ' The ramp step shows its own soak deviation, not the 5 of the soak step seen before.
        Assert.Equal("0.00", Person.C(Of TextBox)(editor, "GSDevTxBx1").Text)

        Dim xml = IO.Path.Combine(Plant.Folder, "cure.xml")
        Dim sheet = IO.Path.Combine(Plant.Folder, "cure.xls")
        FileDialogTakes(xml)
        Click(editor, "ExportBtn")
        FileDialogTakes(sheet)
        Click(editor, "ExcelExportBtn")
        Assert.Contains("Cure Profile Table", IO.File.ReadAllText(sheet))

        Click(editor, "CreateProfileBtn")
        FileDialogTakes(xml)
        Click(editor, "ImportBtn")
        Assert.Equal("Cure", Person.C(Of TextBox)(editor, "ProfileNameTxBx").Text)
        Assert.Equal({"Ramp Time", "Soak", "End"}, steps.Items.Cast(Of String)())
        Dim shown = Function() String.Join(" ", {"SP1TxBx", "HourTxBx", "MinTxBx"}.Select(Function(b) Person.C(Of TextBox)(editor, b).Text))
        steps.SelectedIndex = 1
        Assert.Equal("1 0", shown().Substring(shown().IndexOf(" "c) + 1))
        steps.SelectedIndex = 0
        Assert.Equal("250.00 2 30", shown())
        Assert.True(Person.C(Of TextBox)(editor, "SP1TxBx").Visible)
        Click(editor, "ReturnBtn")
    End Sub

    ' The off-line F4 editor: a step's PID set box set to 3, then cleared, and the step's type chosen again: the box
    ' shows set 1, with no range message, and the step holds set 1 (stored as 0).
    <Fact>
    Public Sub OffLineF4StepWithItsPidSetClearedHoldsSetOne()
        InDialog(Of ProfileEditSelection)(Function(f)
                                               Person.C(Of CheckBox)(f, "F4ChkBx").Checked = True
                                               Click(f, "ReturnBtn")
                                               Return True
                                           End Function)
        Person.Choose(Plant.Main, "ProfileEditorMenuItem")
        Person.Pump(1)
        Dim editor = Person.Open(Of ProfileEditor)()
        Click(editor, "CreateProfileBtn")
        Person.C(Of ListBox)(editor, "StepLstBx").SelectedIndex = 0
        Dim type = Person.C(Of ComboBox)(editor, "StepTypeCmboBx")
        type.SelectedItem = "Soak"
        Enter(editor, "PID1TxBx", "3", "HourTxBx")
        Enter(editor, "PID1TxBx", "", "HourTxBx")
        type.SelectedItem = "Ramp Time"
        Assert.Equal("1", Person.C(Of TextBox)(editor, "PID1TxBx").Text)
        Assert.DoesNotContain(Person.Said, Function(s) s.Contains("Enter A PID Set Number"))
        Assert.Equal(0, CInt(CType(editor, IProfileEditor).TempProfile.Rows(0)("Ch1PIDSet")))
        Click(editor, "ReturnBtn")
    End Sub
End Class
