Imports System.Drawing
Imports System.Windows.Forms
Imports AxMBAXPLib
Imports ControllerStandIn

Public Class CommsTests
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
End Class
