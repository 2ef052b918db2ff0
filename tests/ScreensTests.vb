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
        Assert.Equal({MCT4ProgramDownloader.CmdRun, 1}, {r(MCT4ProgramDownloader.ControlAddr), r(MCT4ProgramDownloader.ControlAddr + 1)})
        manager.HoldProgram()
        Assert.Equal(MCT4ProgramDownloader.CmdHold, r(MCT4ProgramDownloader.ControlAddr))
        manager.StopProgram()
        Assert.Equal(MCT4ProgramDownloader.CmdStop, r(MCT4ProgramDownloader.ControlAddr))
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

    <Fact>
    Public Sub SoftAlarmResetSevenClearsThatChannelsFlags()
        Using f As New SoftAlarms()
            f.Text = "Soft Alarms 1"
            Dim button = f.Controls.Find("AlmResetBtn7", True).Single()
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(button, {EventArgs.Empty})
            Dim flag = Function(n As String) CBool(GetType(Main1).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(MainStartup.ControlMain1))
            Assert.True(flag("HighAlarmClearFlg7"))
            Assert.True(flag("LowAlarmClearFlg7"))
            Assert.False(flag("HighAlarmClearFlg8"))
        End Using
    End Sub

    <Fact>
    Public Sub LoopRampScaleAndActionGoToTheirZoneRegisters()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.52"),
              comPort As New AxMBAXPLib.AxMbaxp With {.Connection = 0, .IPAddr1 = 127, .IPAddr2 = 0, .IPAddr3 = 0, .IPAddr4 = 52, .ConnectTimeout = 1000},
              panel As New Main1(), form As New Control1()
            controller.Start()
            Dim setField = Sub(name As String, value As Object) GetType(Control1).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(form, value)
            setField("ComPort", comPort)
            setField("ControlMain", panel)
            setField("SetupInfoTemp", New SetupInfo With {.NetworkAddr = 1})
            setField("IsLoaded", True)
            CType(form.Controls.Find("RampScaleCmboBx2", True).Single(), ComboBox).SelectedIndex = 1
            CType(form.Controls.Find("RampActionCmboBx3", True).Single(), ComboBox).SelectedIndex = 2
            Assert.Equal(57US, controller.Register(1, 2956))
            Assert.Equal(85US, controller.Register(1, 3114))
        End Using
    End Sub

    <Fact>
    Public Sub PidCrossoverFourAndCrossoverTypeGoToTheLoopsRegisters()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.53"),
              comPort As New AxMBAXPLib.AxMbaxp With {.Connection = 0, .IPAddr1 = 127, .IPAddr2 = 0, .IPAddr3 = 0, .IPAddr4 = 53, .ConnectTimeout = 1000},
              panel As New Main1(), form As New PidSets()
            controller.Start()
            Dim setField = Sub(name As String, value As Object) GetType(PidSets).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(form, value)
            setField("ComPort", comPort)
            setField("ControlMain", panel)
            setField("SetupInfoTemp", New SetupInfo With {.NetworkAddr = 1})
            Dim zone = CType(form.Controls.Find("ZoneCmBx", True).Single(), ComboBox)
            zone.Items.Add("Oven PID 2")
            zone.SelectedIndex = zone.Items.Count - 1
            setField("IsLoaded", True)
            Dim crossover = form.Controls.Find("Crossover4TxBx", True).Single()
            crossover.Text = "123.5"
            Dim validating As New System.ComponentModel.CancelEventArgs()
            GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(crossover, {validating})
            Assert.False(validating.Cancel)
            ' Loop 2 is 160 registers on; crossover 4-5 is the fourth float of the loop's crossovers.
            Dim bytes = BitConverter.GetBytes(123.5F)
            Assert.Equal({BitConverter.ToUInt16(bytes, 0), BitConverter.ToUInt16(bytes, 2)}, {controller.Register(1, 2828 + 160 + 6), controller.Register(1, 2828 + 160 + 7)})
            CType(form.Controls.Find("CrossOvrTypeCmBx", True).Single(), ComboBox).SelectedIndex = 0
            Assert.Equal(241US, controller.Register(1, 2826 + 160))
        End Using
    End Sub

    <Fact>
    Public Sub ScannedProfileNameMakesThatProfileActiveOnTheController()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.54"),
              comPort As New AxMBAXPLib.AxMbaxp With {.Connection = 0, .IPAddr1 = 127, .IPAddr2 = 0, .IPAddr3 = 0, .IPAddr4 = 54, .ConnectTimeout = 1000},
              panel As New Main1(), form As New ScanInput()
            controller.Start()
            Dim names = CType(GetType(Main1).GetField("ProfileNameArray", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(panel), String())
            names(0) = "1:Anneal"
            names(1) = "2:Cure"
            Dim setField = Sub(name As String, value As Object) GetType(ScanInput).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(form, value)
            setField("ComPort", comPort)
            setField("ControlMain", panel)
            form.SetupInfoTemp = New SetupInfo With {.NetworkAddr = 1}
            Dim box = form.Controls.Find("ProfileTxBx", True).Single()
            box.Text = "Cure"
            GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.Enter)})
            Assert.Equal(2US, controller.Register(1, 16558))
        End Using
    End Sub
    ' Slot n as the start wires it (SelectForm.Used hands these to each form of the slot): its
    ' settings, its panel named ControlMainN, and MainStartup's connection N pointed at a
    ' controller stand-in on 127.0.0.(60+n).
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
        Next
    End Sub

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

    <Fact>
    Public Sub LoopSingleSetpointTurnsTheCascadeSingleSetpointOnAndOff()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.71")
            Dim panel = Slot(11, controller)
            Click(Find(Of ToolStripMenuItem)(panel, "ControlMenuItem"))
            Using form = Opened(Of Control1)("Static Setpoint 11")
                Find(Of CheckBox)(form, "SingleSPCkBx1").Checked = True
                Assert.Equal(63US, controller.Register(1, 4200))
                Find(Of CheckBox)(form, "SingleSPCkBx1").Checked = False
                Assert.Equal(62US, controller.Register(1, 4200))
                Find(Of CheckBox)(form, "SingleSPCkBx2").Checked = True
                Assert.Equal(63US, controller.Register(1, 4400))
            End Using
        End Using
    End Sub
    Private Shared Sub Click(item As Object)
        If TypeOf item Is ToolStripItem Then
            CType(item, ToolStripItem).PerformClick()
            Return
        End If
        item.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(item, {EventArgs.Empty})
    End Sub

    ' The operator at the program's dialogs while a job runs: message boxes are answered Yes, the
    ' on-screen keyboard gets the next of the given entries.
    Private Class User
        Implements IDisposable
        Private ReadOnly Entries As New Queue(Of String)
        Public ReadOnly Files As New Queue(Of String)
        ' What the operator does in a window the program shows modally, before closing it.
        Public WorkIn As Action(Of Form)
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
                    ' Posted, so that this timer goes on answering the boxes the work opens.
                    f.BeginInvoke(Sub()
                                      work(f)
                                      f.Close()
                                  End Sub)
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

    <Fact>
    Public Sub PanelStartsPausesResumesAndStopsAProfile()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.72"), user As New User()
            Dim panel = Slot(12, controller)
            Dim status = Find(Of Label)(panel, "ProfileStatusValue1")
            status.Text = "Idle"
            Dim profiles = Find(Of ComboBox)(panel, "ProfileCmBx")
            profiles.Items.Add("1:Cure")
            profiles.SelectedIndex = 0
            Find(Of TextBox)(panel, "StartStepTxBx").Text = "2"
            Click(Find(Of Button)(panel, "ButtonStartProfile"))
            Assert.Equal({2US, 1782US}, {controller.Register(1, 16560), controller.Register(1, 16562)})
            Assert.Equal("Running", status.Text)
            Click(Find(Of Button)(panel, "ButtonPauseProfile"))
            Assert.Equal(146US, controller.Register(1, 16566))
            ' The poll's read-back of the paused controller turns the pause button into resume.
            panel.Isloaded = True
            status.Text = "Paused"
            Click(Find(Of Button)(panel, "ButtonPauseProfile"))
            Assert.Equal(147US, controller.Register(1, 16564))
            status.Text = "Running"
            Click(Find(Of Button)(panel, "ButtonStartProfile"))
            Assert.Equal(148US, controller.Register(1, 16566))
            Assert.Equal("Terminated", status.Text)
            panel.Isloaded = False
        End Using
    End Sub
    <Fact>
    Public Sub ControllerAlarmSetpointsOneToEightGoToTheController()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.73"), user As New User("25.5", "300")
            Dim panel = Slot(13, controller)
            Click(Find(Of ToolStripMenuItem)(panel, "Alarms14MenuItem"))
            Using alarms = Opened(Of Alarm1)("Alarm 13")
                Click(Find(Of Control)(alarms, "LowAlarm1"))
                Assert.Equal(25.5F, Float(controller, 1336))
                Assert.Equal("25.5", Find(Of Control)(alarms, "LowAlarmLabel1").Text)
            End Using
            Click(Find(Of ToolStripMenuItem)(panel, "Alarms58MenuItem"))
            Using alarms = Opened(Of Alarm2)("Alarm 13")
                Click(Find(Of Control)(alarms, "HighAlarm5"))
                Assert.Equal(300.0F, Float(controller, 1734))
            End Using
        End Using
    End Sub
    ' What the program saved in the settings file of slot n.
    Private Shared Function Saved(n As Integer) As SetupInfo
        Dim file = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings", $"SettingsWELVIMEX{n}.XML")
        Using reader = IO.File.OpenRead(file)
            Return CType(New Xml.Serialization.XmlSerializer(GetType(SetupInfo)).Deserialize(reader), SetupInfo)
        End Using
    End Function

    <Fact>
    Public Sub SoftAlarmSettingsAreSavedAndSilencingTurnsTheHornOff()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.74"), user As New User()
            Dim panel = Slot(14, controller)
            Click(Find(Of ToolStripMenuItem)(panel, "SoftwareAlarmsMenuItem"))
            Using alarms = Opened(Of SoftAlarms)("Software Alarms 14")
                Find(Of Control)(alarms, "HighAlmValue2").Text = "350"
                Find(Of CheckBox)(alarms, "HighAlarmCkBx2").Checked = True
                Find(Of CheckBox)(alarms, "AudibleCkBx2").Checked = True
                Click(Find(Of Control)(alarms, "AlarmSettingsBtn"))
                Assert.Equal({"350", "True", "True"}, {CStr(Saved(14).AlarmHigh2), CStr(Saved(14).AlarmHighCkBx2), CStr(Saved(14).AudibleCkBx2)})
                Click(Find(Of Control)(alarms, "AlmSilBtn2"))
                Assert.Equal("False", CStr(Saved(14).AudibleCkBx2))
                Assert.Equal("True", CStr(Saved(14).AlarmHighCkBx2))
            End Using
        End Using
    End Sub
    <Fact>
    Public Sub OpenLoopDetectionIsEnabledAndItsBandWritten()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.75"), user As New User()
            Dim panel = Slot(15, controller)
            MainStartup.SetupInfo15.WELVIMEXConfig = "2"
            MainStartup.SetupInfo15.Loop2 = "YES"
            controller.Register(1, 2922) = 59
            Click(Find(Of ToolStripMenuItem)(panel, "OpenLoopDetectAlarmsMenuItem"))
            Dim form = Opened(Of OpenLoop)("Open Loop Detect Alarm 15")
            Assert.Equal("Open Loop Detect Disabled", Find(Of Control)(form, "OpenLoopStatusLbl2").Text)
            Dim detect = Find(Of CheckBox)(form, "OpenLoopEnableCkBx2")
            detect.Checked = True
            Assert.Equal(106US, controller.Register(1, 2922))
            detect.Checked = False
            Assert.Equal(59US, controller.Register(1, 2922))
            Find(Of Control)(form, "LoopTimeTxBx2").Text = "120"
            Find(Of Control)(form, "LoopDevTxBx2").Text = "15"
            Click(Find(Of Control)(form, "ReturnBtn"))
            Assert.Equal(120US, controller.Register(1, 2924))
            Assert.Equal(15.0F, Float(controller, 2926))
            Assert.True(form.IsDisposed)
        End Using
    End Sub
    <Fact>
    Public Sub ToleranceBandsAreSavedWithTheControllersSettings()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.76"), user As New User()
            Dim panel = Slot(16, controller)
            Click(Find(Of ToolStripMenuItem)(panel, "ToleranceMenuItem"))
            Dim form = Opened(Of Tolerance)("Tolerance 16")
            Find(Of CheckBox)(form, "HighTolCkBx1").Checked = True
            Find(Of Control)(form, "BandHighTxtBx1").Text = "5"
            Find(Of Control)(form, "BandLowTxtBx1").Text = "3"
            Click(Find(Of Control)(form, "ReturnBtn"))
            Assert.True(form.IsDisposed)
            Dim settings = Saved(16)
            Assert.Equal({"5", "3", "True", "False"}, {CStr(settings.BandHigh), CStr(settings.BandLow), CStr(settings.HighBandTolCkBx1), CStr(settings.LowBandTolCkBx1)})
        End Using
    End Sub
    <Fact>
    Public Sub TuningWritesTheGainAndStartsThenCancelsAutotune()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.77"), user As New User("12.5")
            Dim panel = Slot(17, controller)
            Click(Find(Of ToolStripMenuItem)(panel, "TuningMenuItem"))
            Using form = Opened(Of Tune)("Tuning 17")
                Click(Find(Of Control)(form, "HeatPBBtn1"))
                Assert.Equal(12.5F, Float(controller, 2742))
                Dim autotune = Find(Of Control)(form, "StartBtn1")
                Click(autotune)
                Assert.Equal({106US, "Cancel Autotune"}, {controller.Register(1, 2754), autotune.Text})
                Click(autotune)
                Assert.Equal({59US, "Start Autotune"}, {controller.Register(1, 2754), autotune.Text})
            End Using
        End Using
    End Sub
    <Fact>
    Public Sub AnalogInputLayoutIsEditedAndSaved()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.78"), user As New User()
            Dim panel = Slot(18, controller)
            ' The panel's load hands it the slot's settings.
            GetType(Main1).GetMethod("InitializeChartAndCommunication", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel, Nothing)
            Click(Find(Of ToolStripMenuItem)(panel, "AnalogInputsMenuItem"))
            Using form = Application.OpenForms.OfType(Of Analog)().Single()
                Dim menu = Find(Of ContextMenuStrip)(form, "ContextMenuStrip1")
                menu.Items("EditMenu").PerformClick()
                Find(Of Control)(form, "AInLbl11").Left = 123
                menu.Items("SaveMenu").PerformClick()
                Assert.Equal(123, CInt(Saved(18).AInLeftPos11))
            End Using
        End Using
    End Sub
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
    Public Sub OverTemperatureLimitShowsTheStatusThePollReads()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.79"), user As New User()
            Dim panel = Slot(19, controller)
            Dim run = Sub(name As String) GetType(Main1).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel, If(name.EndsWith("Tick"), {Nothing, EventArgs.Empty}, Nothing))
            ' The panel's load hands it the slot's settings and builds the table the poll fills.
            run("InitializeChartAndCommunication")
            run("CreateWELVIMEXDataTables")
            Click(Find(Of ToolStripMenuItem)(panel, "LimitMenuItem"))
            Using form = Opened(Of Limit)("Limit 19")
                panel.WELVIMEXDataTable.Rows(0)("LimitState1") = 51
                run("MediumUpdateTimer_Tick")
                Assert.Equal({"High Limit", "High Limit"}, {Find(Of Control)(form, "LimitStatusLbl1").Text, Find(Of Control)(panel, "LimitStatus1").Text})
                panel.WELVIMEXDataTable.Rows(0)("LimitState1") = 61
                run("MediumUpdateTimer_Tick")
                Assert.Equal("Safe", Find(Of Control)(form, "LimitStatusLbl1").Text)
            End Using
        End Using
    End Sub
    <Fact>
    Public Sub PanelProfileEditorSendsAProfileToTheController()
        Using controller As New ControllerStandIn.ModbusController("127.0.0.80"), user As New User()
            Dim panel = Slot(20, controller)
            GetType(Main1).GetMethod("InitializeChartAndCommunication", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel, Nothing)
            user.WorkIn = Sub(f)
                              Dim view As IProfileEditor = CType(f, IProfileEditor)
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
                          End Sub
            Click(Find(Of ToolStripMenuItem)(panel, "ProfilesMenuItem"))
            ' The first free profile, its name, then step 1 (a ramp of 2 h to 250) and step 2 (the end).
            Assert.Equal(1US, controller.Register(1, 18888))
            Assert.Equal("Cure", String.Concat(Enumerable.Range(18606, 4).Select(Function(a) ChrW(controller.Register(1, a)))))
            Assert.Equal({1928US, 2US, 27US}, {controller.Register(1, 19094), controller.Register(1, 19096), controller.Register(1, 19094 + 170)})
            Assert.Equal(250.0F, Float(controller, 19114))
        End Using
    End Sub
End Class
