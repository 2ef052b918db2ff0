Imports AxMBAXPLib
Imports ControllerStandIn

Public Class MiscTests
    Private Shared Function ControlFor(ip As String) As AxMbaxp
        Dim parts = ip.Split("."c)
        Return New AxMbaxp With {.Connection = 0, .IPAddr1 = parts(0), .IPAddr2 = parts(1), .IPAddr3 = parts(2), .IPAddr4 = parts(3), .ConnectTimeout = 1000}
    End Function

    Private Shared Function Field(name As String) As Reflection.FieldInfo
        Return GetType(Main1).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
    End Function

    <Fact>
    Public Sub F4CommOKTellsAnAnsweredReadFromAnUnansweredOne()
        Using controller As New ModbusController("127.0.0.61"), comPort = ControlFor("127.0.0.61")
            controller.Start()
            comPort.ReadHoldingRegisters(0, 1, 100, 1, 0)
            comPort.UpdateOnce(0)
            Assert.True(CBool(WaitFor.F4CommOK(comPort)))
            controller.Stop()
            comPort.ReadHoldingRegisters(0, 1, 100, 1, 0)
            comPort.UpdateOnce(0)
            Assert.False(CBool(WaitFor.F4CommOK(comPort)))
        End Using
    End Sub

    <Fact>
    Public Sub D4TSetupShowsTheSensorsTheRecorderReports()
        Using controller As New ModbusController("127.0.0.62"), comPort = ControlFor("127.0.0.62"), form As New D4TSetupEdit()
            controller.Start()
            Dim partNumber = "D4T1-1234-5678A"
            For i = 0 To 14
                controller.Register(1, 16 + i) = CUShort(AscW(partNumber(i)))
            Next
            controller.Register(1, 120) = &H1300US
            controller.Register(1, &H6BDE) = 1538US
            Dim Box = Function(name As String) form.Controls.Find(name, True).Single()
            CType(Box("SensorCkBx5"), Windows.Forms.CheckBox).Checked = True
            D4TConfigure.D4TValues(form, comPort)
            Assert.Equal(partNumber, Box("WELVIMEXPartNumLbl").Text)
            Assert.True(CType(Box("SensorCkBx1"), Windows.Forms.CheckBox).Checked)
            Assert.Equal("%RH", Box("UnitsTxBx1").Text)
            Assert.False(CType(Box("SensorCkBx5"), Windows.Forms.CheckBox).Checked)
        End Using
    End Sub

    <Fact>
    Public Sub UnitsReadFromTheControllerSetTheDegreeText()
        Using controller As New ModbusController("127.0.0.63"), comPort = ControlFor("127.0.0.63"), panel As New Main1()
            controller.Start()
            Dim units = Field("Units")
            Dim setup As New SetupInfo With {.F4ChannelNumber = 0, .NetworkAddr = 1}
            controller.Register(1, 1328) = 30US
            Read.WELVIMEXUnits(setup, panel, comPort)
            Assert.Equal(ChrW(176) & "F", units.GetValue(panel))
            controller.Register(1, 1328) = 15US
            Read.WELVIMEXUnits(setup, panel, comPort)
            Assert.Equal(ChrW(176) & "C", units.GetValue(panel))
        End Using
    End Sub

    <Fact>
    Public Sub CascadeSingleSetpointFollowsTheControllerFlag()
        Using controller As New ModbusController("127.0.0.64"), comPort = ControlFor("127.0.0.64"), panel As New Main1(), control As New Control1(), tolerance As New Tolerance()
            controller.Start()
            Field("Cascade1Used").SetValue(panel, True)
            panel.CascadePriInput1 = "Part"
            panel.CascadeSecInput1 = "Air"
            Dim singleSP = Field("SingleSP1")
            controller.Register(1, 4200) = 63US
            CheckSingleSP.Status1(New SetupInfo, panel, 1, control, comPort, tolerance)
            Assert.True(CBool(singleSP.GetValue(panel)))
            Assert.Equal("Air Current SP", panel.Controls.Find("CurSPLbl1", True).Single().Text)
            controller.Register(1, 4200) = 62US
            CheckSingleSP.Status1(New SetupInfo, panel, 1, control, comPort, tolerance)
            Assert.False(CBool(singleSP.GetValue(panel)))
            Assert.Equal("Part Current SP", panel.Controls.Find("CurSPLbl1", True).Single().Text)
        End Using
    End Sub

    <Fact>
    Public Sub AddingASerialControllerClaimsASlotAndJoinsItsChannel()
        Using setup As New Setup()
            CType(setup.Controls.Find("ModbusRTUCkBx", True).Single(), Windows.Forms.CheckBox).Checked = True
            Dim ports = CType(setup.Controls.Find("PortCmboBx", True).Single(), Windows.Forms.ComboBox)
            ports.Items.Add("COM3")
            ports.SelectedIndex = 0
            Dim info As New SetupInfo
            Dim row As Integer
            AddComm.ToArray(info, row, setup)
            Dim Slot = Function(name As String, n As Integer) GetType(MainStartup).GetField(name & n).GetValue(Nothing)
            Assert.InRange(row, 1, 50)
            Assert.Equal(row, info.WelvimexNumber)
            Assert.Equal("3", CStr(info.ComPort))
            Assert.True(CBool(Slot("ControllerExists", row)))
            Assert.Contains(row, CType(Slot("ComPortArray", info.ComPortNumber), Integer()))
        End Using
    End Sub

    <Fact>
    Public Sub DataCollectorRecordsTheZoneTheLogSettingsSelect()
        Using panel As New Main1()
            panel.Controls.Find("ZoneValue1", True).Single().Text = "251.5"
            Dim settings As New DataLogSettings With {.ZoneInnerCkBx1 = True}
            Dim collector As New DataCollector(panel, New LoggingConfiguration("Oven 1", 1, 1), settings, New SetupInfo With {.Loop1 = "YES"})
            Assert.Equal("251.5", collector.CollectAll()("Zone 1"))
            settings.ZoneInnerCkBx1 = False
            Assert.False(collector.CollectAll().ContainsKey("Zone 1"))
        End Using
    End Sub

    ' Job: polling starts: on a four-loop WELVIMEX each loop's second tuning block (2850, 3010, 3170 and 3330) is read
    ' for its own loop; with two cascade loops and a standard one, loop 2's inner process value keeps its register
    ' (4382) and loop 3's (2820) has one of its own.
    <Fact>
    Public Sub PollingStartReadsEachLoopsOwnRegisters()
        Using user As New Person(), controller As New ModbusController("127.0.0.65"), comPort = ControlFor("127.0.0.65"), panel As New Main1(), cascades As New Main1()
            controller.Start()
            controller.Register(1, 1328) = 30US
            For Each address In {2850, 3010, 3170, 3330}
                controller.Register(1, address) = CUShort(address \ 10)
            Next
            Dim setup As New SetupInfo With {.F4ChannelNumber = 0, .NetworkAddr = 1, .WELVIMEXConfig = "4", .Loop1 = "YES", .Loop2 = "YES", .Loop3 = "YES", .Loop4 = "YES"}
            ReadAllParameters.StartPolling(comPort, setup, panel)
            Dim blocks = {245, 247, 249, 251}
            Assert.Equal({285, 301, 317, 333}, blocks.Select(Function(b)
                                                                 comPort.UpdateOnce(b)
                                                                 Return comPort.Register(b, 0)
                                                             End Function))
            setup = New SetupInfo With {.F4ChannelNumber = 0, .NetworkAddr = 1, .WELVIMEXConfig = "B", .Loop1 = "YES", .Loop2 = "YES", .Loop3 = "YES"}
            ReadAllParameters.StartPolling(comPort, setup, cascades)
            Assert.Equal({4380, 4382, 2820}, {cascades.ZoneTempAddr3, cascades.ZoneTempAddr4, cascades.ZoneTempAddr5})
        End Using
    End Sub
End Class
