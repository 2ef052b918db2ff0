Imports System.Data
Imports System.Windows.Forms

Public Class ScreensTests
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
End Class
