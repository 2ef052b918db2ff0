Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

' Forms of tests running side by side would share Application.OpenForms, which the theme toggle walks.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class IntegrationsTests

    Private Shared Sub Pump(done As Func(Of Boolean), Optional timeoutMs As Integer = 5000)
        Dim watch = Stopwatch.StartNew()
        While Not done() AndAlso watch.ElapsedMilliseconds < timeoutMs
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Answers every message box the code under test opens, with the button given.
    ''' </summary>
    Private Shared Function AnswerMessageBoxes(answer As DialogResult, Optional seen As List(Of String) = Nothing) As Timer
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                       seen?.Add(box.Text)
                                       box.DialogResult = answer
                                       box.Close()
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    Private Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Sub Click(ctrl As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctrl, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub SidePanelButtonCollapsesAndExpandsThePanel()
        Using form As New Form With {.Size = New Size(900, 600)}
            Dim host As New UserControl With {.Size = New Size(880, 560)}
            Dim left As New Panel With {.Width = 200}, center As New Panel With {.Width = 400}, right As New Panel With {.Width = 200}
            Dim top As New Panel With {.Height = 40}, chart As New Panel()
            center.Controls.Add(chart)
            host.Controls.AddRange({top, left, center, right})
            form.Controls.Add(host)
            form.Show()
            Dim layout As New CollapsibleLayoutManager(host, left, center, right, top, chart) With {.AnimationDuration = 50, .CollapsedWidth = 8, .RememberState = False}
            Dim button = host.Controls.OfType(Of CollapsiblePanelButton)().Single(Function(b) b.Direction = CollapsiblePanelButton.CollapseDirection.Left)

            Click(button)
            Pump(Function() layout.LeftPanelState = CollapsibleLayoutManager.PanelState.Collapsed)
            Assert.Equal(8, left.Width)
            Assert.False(button.IsExpanded)

            Click(button)
            Pump(Function() layout.LeftPanelState = CollapsibleLayoutManager.PanelState.Expanded)
            Assert.Equal(200, left.Width)
            Assert.True(button.IsExpanded)
        End Using
    End Sub

    Public Class EventModel
        Implements INotifyPropertyChanged
        Private _active As Boolean
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        Public Property Event1Active As Boolean
            Get
                Return _active
            End Get
            Set(value As Boolean)
                _active = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(NameOf(Event1Active)))
            End Set
        End Property
    End Class

    <Fact>
    Public Sub ToggleSwitchFollowsItsEventAndFlipsBeforeClickHandlers()
        Using form As New Form()
            Dim toggle As New ModernToggleSwitch With {.SwitchStyle = ModernToggleSwitch.ToggleSwitchStyle.Modern}
            form.Controls.Add(toggle)
            form.Show()
            ' Mono's bindings don't follow PropertyChanged, so the state is set before binding.
            Dim model As New EventModel With {.Event1Active = True}
            toggle.DataBindings.Add("Checked", model, "Event1Active")
            Assert.True(toggle.Checked)

            Dim seen As Boolean? = Nothing
            AddHandler toggle.Click, Sub() seen = toggle.Checked
            Click(toggle)
            Assert.False(seen)
        End Using
    End Sub

    <Fact>
    Public Sub ThemeButtonRecoloursOpenForms()
        Using main As New MainStartup(), form As New Form()
            Dim panel As New Panel With {.Dock = DockStyle.Fill}
            Dim toggle As New ModernToggleSwitch()
            panel.Controls.Add(toggle)
            form.Controls.Add(panel)
            form.Show()
            Dim button = Find(Of Button)(main, "btnToggleTheme")
            Dim wasDark = ThemeManager.IsDarkMode
            Try
                Click(button)
                Assert.NotEqual(wasDark, ThemeManager.IsDarkMode)
                Assert.Equal(If(wasDark, "🌙 Dark Mode", "☀️ Light Mode"), button.Text)
                Assert.Equal(ThemeManager.Colors.Background, form.BackColor)
                Assert.Equal(panel.BackColor, toggle.BackColor)
            Finally
                Click(button)
            End Try
            Assert.Equal(wasDark, ThemeManager.IsDarkMode)
        End Using
    End Sub

    <Fact>
    Public Sub PCDiagnosticsShowsTheMachineAndTheManagedHeap()
        Using form As New PCDiagnostics()
            form.Show()
            Dim heap = form.Controls.Find("LOHSizeLbl", True).Single()
            Pump(Function() heap.Text <> "XXX", 8000)
            Assert.Matches("^[0-9.,]+ (MB|GB)$", heap.Text)
            Assert.Matches("^[0-9.,]+ (MB|GB)$", form.Controls.Find("TotalPhLbl", True).Single().Text)
        End Using
    End Sub

    <Fact>
    Public Sub SoakTimerRunsPausesResumesCompletesAndIsReported()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "soak" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim setup As New SetupInfo With {.MonitorLabel1 = "Operator", .MonitorLabel2 = "Job", .MonitorLabel3 = "Part", .MonitorLabel4 = "Serial",
            .MonitorPV = "Zone 1", .MonitorTempSP = "350", .MonitorDev = "5", .MonitorUnits = "F", .PDFTimerFolder = folder}
        ' The oven's first zone as Main1 shows it, in range.
        Dim parent As New Main1()
        Find(Of Label)(parent, "Zone1Lbl").Text = "Zone 1"
        Find(Of Label)(parent, "ZoneValue1").Text = "351.0 F"
        Dim boxes As New List(Of String)
        Using answers = AnswerMessageBoxes(DialogResult.No, boxes), form As New MainForm(parent, setup)
            Dim completed As TimerCompletedEventArgs = Nothing
            AddHandler form.TimerDataCompleted, Sub(sender, e) completed = e
            form.Show()
            Find(Of TextBox)(form, "txtOpID").Text = "op1"
            Find(Of TextBox)(form, "txtJobNumber").Text = "J7"
            Find(Of TextBox)(form, "txtPartNumber").Text = "Bracket"
            Find(Of TextBox)(form, "txtSerNum").Text = "S9"
            Find(Of TextBox)(form, "txtSeconds").Text = "3"
            Find(Of Button)(form, "btnStart").PerformClick()
            Dim panel = form.Controls.Find("pnlTimers", True).Single().Controls.OfType(Of TimerPanelControl)().Single()

            Find(Of Button)(panel, "btnPause").PerformClick()
            Assert.True(panel.PartTimer.IsPaused)
            Pump(Function() False, 1500)
            Assert.Equal(3.0, panel.PartTimer.RemainingSeconds)
            Find(Of Button)(panel, "btnPause").PerformClick()
            Pump(Function() completed IsNot Nothing, 8000)

            Assert.Equal("Passed", completed.TimerStatus)
            Assert.Equal("Bracket", completed.PartNumber)
            Assert.Equal(3.0, completed.ActualRunTime.TotalSeconds, 1)
            Assert.True(completed.TotalElapsedTime > completed.ActualRunTime)
            Dim notification = Application.OpenForms.OfType(Of NotificationForm)().Single()
            notification.Close()
            Find(Of Button)(form, "btnExportPdf").PerformClick()
            Dim report = IO.Directory.GetFiles(folder, "Soak_Timer_QA_Report_*.pdf").Single()
            Assert.StartsWith("%PDF", IO.File.ReadAllText(report).Substring(0, 4))
            Assert.DoesNotContain("Error", String.Join("|", boxes))
        End Using
    End Sub

    <Fact>
    Public Sub WebServerDialogServesTheControllerAndProcessPages()
        Using main As New MainStartup()
            Find(Of DataGridView)(main, "DataGridView1").Rows.Add("Oven A", "No Alarm", "Cure", "Running", "Soak", "2", "00:10:00", "01:00:00", "127.0.0.1", True)
            Find(Of DataGridView)(main, "WebGridView2").Rows.Add("Oven A", "SP=350", "TSP=350", "PV=349.5", "", "", "", "")
            Using answers = AnswerMessageBoxes(DialogResult.OK), dialog As New WebServer()
                dialog.Show()
                Find(Of Button)(dialog, "ExitButton").PerformClick()
            End Using
            Assert.True(HostingAPI.WebEnabled)
            Using client As New Net.WebClient()
                Dim overview = client.DownloadStringTaskAsync("http://localhost:50001/")
                Pump(Function() overview.IsCompleted, 20000)
                Assert.Contains("<td>Oven A</td><td>No Alarm</td><td>Cure</td>", overview.Result)
                Dim values = client.DownloadStringTaskAsync("http://localhost:50001/data")
                Pump(Function() values.IsCompleted, 20000)
                Assert.Contains("<td>PV=349.5</td>", values.Result)
            End Using
        End Using
    End Sub

    ' The program's own main window, which the forms it opens reach through My.Forms.
    Private Shared Function DefaultMain() As MainStartup
        Dim forms = GetType(MainStartup).Assembly.GetType("Profile.Utility.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty("MainStartup").GetValue(forms), MainStartup)
    End Function

    <Fact>
    Public Sub RemotePcDialogConnectsPublishesNamesAndLoopModesAndRunsCommands()
        Dim main = DefaultMain()
        Dim grid = Find(Of DataGridView)(main, "DataGridView1"), tabs = Find(Of TabControl)(main, "MainTab")
        grid.Rows.Insert(0, "Oven A", "No Alarm", "Cure", "Running", "Soak", "2", "00:10:00", "01:00:00", "127.0.0.1", True)
        tabs.TabPages.Insert(0, New TabPage("Oven A"))
        MainStartup.Menus.RemoteServer = "127.0.0.1"
        MainStartup.Menus.ServerPort = "1883"
        Dim controller As New ControllerStandIn.ModbusController("127.0.0.81")
        Try
            Using answers = AnswerMessageBoxes(DialogResult.OK), dialog As New MqttSetup()
                dialog.Show()
                Find(Of Button)(dialog, "TestBtn").PerformClick()
                Pump(Function() MainStartup.FirstTime, 10000)
            End Using
            Assert.True(MainStartup.mqClient.IsConnected)
            ' A remote PC on the same broker.
            Dim remote = New MQTTnet.MqttFactory().CreateMqttClient()
            Dim names As New Concurrent.ConcurrentQueue(Of String)
            remote.UseApplicationMessageReceivedHandler(Sub(e) names.Enqueue(e.ApplicationMessage.Topic & "=" & System.Text.Encoding.UTF8.GetString(e.ApplicationMessage.Payload)))
            remote.ConnectAsync(New MQTTnet.Client.Options.MqttClientOptionsBuilder().WithTcpServer("127.0.0.1", 1883).WithClientId("remote" & Guid.NewGuid().ToString("N")).Build()).Wait()
            remote.SubscribeAsync("WELVIMEX/C1/NM").Wait()
            Pump(Function() names.Contains("WELVIMEX/C1/NM=Oven A"))
            Assert.Contains("WELVIMEX/C1/NM=Oven A", names)
            ' Controller 1 on a stand-in, a profile chosen on its panel: a remote start and stop run
            ' there as the panel's chart timer ticks (start 1782 to 16562, stop 148 to 16566).
            Dim port = CType(main.GetType().GetProperty("AxMbaxp1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(main), AxMBAXPLib.AxMbaxp)
            port.Connection = 0 : port.IPAddr1 = 127 : port.IPAddr2 = 0 : port.IPAddr3 = 0 : port.IPAddr4 = 81
            MainStartup.SetupInfo1 = New SetupInfo With {.NetworkAddr = 1, .WelvimexNumber = 1, .ComPortNumber = 1, .PenCkBx1 = True}
            controller.Start()
            port.OpenConnection()
            Dim panel = MainStartup.ControlMain1
            panel.Name = "ControlMain1"
            Find(Of Label)(panel, "ProfileStatusValue1").Text = "Idle"
            Find(Of ComboBox)(panel, "ProfileCmBx").Items.Add("1:Cure")
            Find(Of ComboBox)(panel, "ProfileCmBx").SelectedIndex = 0
            panel.Isloaded = True
            panel.SetChartTimerEnabled(True)
            For Each verb In {"Start", "Stop"}
                remote.PublishAsync(New MQTTnet.MqttApplicationMessageBuilder().WithTopic("WELVIMEX/C1/" & verb).WithPayload("True").WithAtLeastOnceQoS().Build()).Wait()
                Pump(Function() controller.Register(1, If(verb = "Start", 16562, 16566)) <> 0, 15000)
            Next
            Assert.Equal({1782US, 148US}, {controller.Register(1, 16562), controller.Register(1, 16566)})
            ' Controller 1's loop 1 reads back Manual.
            Using oven As New Main1() With {.SetupInfoTemp = New SetupInfo With {.WelvimexNumber = 1}, .Isloaded = True}
                remote.SubscribeAsync("WELVIMEX/C1/RCMode1").Wait()
                Find(Of TextBox)(oven, "ControlModeTxBx1").Text = "Manual"
                Pump(Function() names.Contains("WELVIMEX/C1/RCMode1=Man"))
                Assert.Contains("WELVIMEX/C1/RCMode1=Man", names)
            End Using
            remote.DisconnectAsync().Wait()
            Disconnect.MqttClient()
            Assert.False(MainStartup.mqClient.IsConnected)
        Finally
            MainStartup.ControlMain1.SetChartTimerEnabled(False)
            MainStartup.ControlMain1.Isloaded = False
            controller.Dispose()
            MainStartup.ControlMain1.RunState = 0
            grid.Rows.RemoveAt(0)
            tabs.TabPages.RemoveAt(0)
        End Try
    End Sub

    <Fact>
    Public Sub DialogsFitTheScreenUnlessDisplayScalingIsTurnedOff()
        MainStartup.Menus.DisplayScale = False
        Dim shownWidth = Function()
                             Using dialog As New MqttSetup()
                                 dialog.Show()
                                 Return dialog.Width
                             End Using
                         End Function
        Try
            Dim designed = New MqttSetup().Width
            ' The test screen (1280 wide) is smaller than the 1920 the forms are designed for.
            Assert.InRange(shownWidth(), designed * 0.6, designed * 0.7)
            Using setting As New DisplayScaling()
                setting.Show()
                Find(Of CheckBox)(setting, "DisplayCkBx").Checked = True
                Find(Of Button)(setting, "ReturnBtn").PerformClick()
            End Using
            Assert.Equal(designed, shownWidth())
        Finally
            MainStartup.Menus.DisplayScale = False
        End Try
    End Sub
End Class
