Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Xml.Serialization

Public Class DataTests
    Private Shared Function TempPath(name As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "DataTests")
        Directory.CreateDirectory(folder)
        Return Path.Combine(folder, name)
    End Function

    Private Shared Function AllControls(parent As Windows.Forms.Control) As IEnumerable(Of Windows.Forms.Control)
        Return parent.Controls.Cast(Of Windows.Forms.Control)().SelectMany(Function(c) AllControls(c).Prepend(c))
    End Function

    ' A form's designer control or timer, which are Friend.
    Private Shared Function Member(Of T)(owner As Object, name As String) As T
        Return CType(owner.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(owner), T)
    End Function

    ' The program's own default form instances (Program.Main shows MainStartup's).
    Private Shared Function MyForm(Of T)(name As String) As T
        Dim forms = GetType(MainStartup).Assembly.GetType("Profile.Utility.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name).GetValue(forms), T)
    End Function

    Private Shared Function MainWindow() As MainStartup
        Return MyForm(Of MainStartup)("MainStartup")
    End Function

    ' Answers the program's message boxes and hands its other dialogs to Handle while a job runs.
    ' The start takes the test runner's arguments as a controller command whose refusal closes the
    ' main window: the File menu is greyed meanwhile, so the window refuses to close.
    Private Class Operator1
        Implements IDisposable
        Public Handle As Action(Of Windows.Forms.Form) = Sub(f)
                                                          End Sub
        Public ReadOnly Said As New List(Of String)
        Private WithEvents Poll As New Windows.Forms.Timer With {.Interval = 50}
        Public Sub New()
            Poll.Start()
        End Sub
        Private Sub Poll_Tick(sender As Object, e As EventArgs) Handles Poll.Tick
            For Each f In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().ToList()
                If f.GetType().Name.Contains("MessageBox") Then
                    Said.Add(String.Join(" ", f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))))
                    If f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Any(Function(x) x.FieldType Is GetType(String) AndAlso CStr(x.GetValue(f)) Like "*Incorrect Command Line*") Then
                        Member(Of Windows.Forms.ToolStripMenuItem)(MainWindow(), "FileMenuItem").Enabled = False
                    End If
                    f.DialogResult = Windows.Forms.DialogResult.OK
                ElseIf f.Modal Then
                    Handle(f)
                End If
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Poll.Dispose()
        End Sub
    End Class

    Private Shared Sub Pump(seconds As Double)
        Dim until = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < until
            Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' A supervisor, kept in the user store as the Security window keeps users, logs in through the
    ' Login window with the default rights.
    Private Shared Sub LogInSupervisor()
        SaveMenuPw.MenuItems()
        If MainStartup.UserTable.Columns.Count = 0 Then
            For Each column In {"FullName", "UserName", "Password", "Role", "CreateTime", "Pin"}
                MainStartup.UserTable.Columns.Add(column, GetType(String))
            Next
        End If
        MainStartup.UserTable.Rows.Add("Quinn", User.Encrypt("quinn"), User.Encrypt("Sign#2026"), User.Encrypt("Supervisor"), User.Encrypt(Now.ToString()), User.Encrypt(""))
        Using login As New Login1()
            login.Show()
            Member(Of Windows.Forms.TextBox)(login, "UserNameTxBx").Text = "quinn"
            Member(Of Windows.Forms.TextBox)(login, "PasswordTxBx").Text = "Sign#2026"
            Member(Of Windows.Forms.Button)(login, "LoginBtn").PerformClick()
        End Using
    End Sub

    ' Picks a file in the program's file dialog as the user would.
    Private Shared Sub ChooseFile(f As Windows.Forms.Form, name As String)
        If f.GetType().Name <> "DialogForm" Then Return
        Dim dialog = f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        Dim field = Function(n As String) GetType(Windows.Forms.FileDialog).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)
        CType(field("fileNameComboBox"), Windows.Forms.ComboBox).Text = name
        CType(field("openSaveButton"), Windows.Forms.Button).PerformClick()
    End Sub

    ' Job 1: a controller set to log on power-on starts its session when the program starts and
    ' its panel opens; its zone reading from the controller lands in TimeSeriesData each log
    ' interval. Unticking Enable Data Logging in Setup Data Logging stops the session, and the data
    ' log viewer and the session manager show the rows.
    <Fact>
    Public Sub PowerOnSessionLogsTheControllerReadingsThatTheViewersShow()
        Dim data As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView")
        Dim settingsFile As String = Path.Combine(data, "Settings", "SettingsWELVIMEX6.XML")
        Directory.CreateDirectory(Path.GetDirectoryName(settingsFile))
        Dim info As New SetupInfo With {.WelvimexName = "Oven 6", .IPAddress = "127.0.0.76", .SaveFlag = GlobalVariables.Version, .WelvimexNumber = 6, .WELVIMEXRowNumber = 5, .NetworkAddr = 1, .ComPortNumber = 6, .WELVIMEXConfig = "6", .Loop1 = "YES", .CascadeUsed1 = True}
        info.ComPortArray(0) = 6
        Assert.True(File1.SaveXML(settingsFile, info, GetType(SetupInfo)))
        Dim db As String = Path.Combine(data, "ProcessData.db")
        Assert.True(New DataLogConfigurationManager(db).SaveConfiguration(6, New DataLogSettings With {.PowerOnChkBx = True, .ZoneInnerCkBx1 = True, .LogIntervalValue = "1", .UnitsCmboBx = 0}))
        Using controller As New ControllerStandIn.ModbusController("127.0.0.76", 502), user As New Operator1()
            Dim pv = BitConverter.GetBytes(151.5F)
            For Each address In {4180, 4182} ' loop 1's cascade sources A and B (outer and inner)
                controller.Register(1, address) = BitConverter.ToUInt16(pv, 0)
                controller.Register(1, address + 1) = BitConverter.ToUInt16(pv, 2)
            Next
            controller.Start()
            Dim window = MainWindow()
            If Not window.Visible Then
                window.Show()
                Pump(3)
                Member(Of Windows.Forms.ToolStripMenuItem)(window, "FileMenuItem").Enabled = True
            End If
            MainStartup.Menus.AutoLoginCmbBx = "Supervisor"
            SaveMenuPw.MenuItems()
            Populate.GridView()
            Member(Of Windows.Forms.TabControl)(window, "MainTab").SelectedTab = MainStartup.WELVIMEX6
            Dim main = MainStartup.ControlMain6
            Dim deadline = DateTime.Now.AddSeconds(20)
            Do
                Pump(0.5)
            Loop Until Member(Of Windows.Forms.Label)(main, "ZoneValue1").Text.StartsWith("15") OrElse DateTime.Now > deadline
            Pump(3) ' a few log intervals
            Assert.True(main.IsDataLoggingActive())

            user.Handle = Sub(f)
                              If TypeOf f Is DataLoggingConfigurationDialog Then
                                  CType(f.Controls.Find("chkLogOnPowerOn", True).Single(), Windows.Forms.CheckBox).Checked = False
                                  CType(f.Controls.Find("btnOK", True).Single(), Windows.Forms.Button).PerformClick()
                              End If
                          End Sub
            Member(Of Windows.Forms.ToolStripMenuItem)(main, "SetupDataLoggingMenuItem").PerformClick()
            Assert.False(main.IsDataLoggingActive())
            For Each name In {"ArrayTimer", "DataTimer", "ChartTimer", "AlarmTimer"}
                Member(Of Windows.Forms.Timer)(main, name).Enabled = False
            Next
            Member(Of Windows.Forms.Timer)(window, "PublishTimer").Enabled = False
            KillComs.Now()

            Dim sessionId As Integer
            Using sessions As New SessionManagerDialog($"Data Source={db};Version=3;", db)
                Dim row = sessions.Controls.Find("dgvSessions", True).Cast(Of Windows.Forms.DataGridView)().Single().Rows(0)
                Assert.StartsWith("Oven 6_", CStr(row.Cells("SessionName").Value))
                Assert.True(CInt(row.Cells("RecordCount").Value) >= 2)
                sessionId = CInt(row.Cells("SessionId").Value)
            End Using
            ' The statistics the stop stored are those the historical viewer's export reads.
            Using historical As New HistoricalViewerForm(db)
                Dim stats = CType(GetType(HistoricalViewerForm).GetMethod("LoadSessionStatisticsFromDatabase", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(historical, {sessionId}), Collections.IDictionary)
                Assert.Equal(151.5, CDbl(CallByName(stats("Zone 1"), "MaxValue", CallType.Get)))
            End Using
            Member(Of Windows.Forms.ToolStripMenuItem)(main, "ViewLogActivityToolStripMenuItem").PerformClick()
            Dim viewer = Windows.Forms.Application.OpenForms.OfType(Of DataLogViewerDialog)().Single()
            Dim grid = viewer.Controls.Find("dgvData", True).Cast(Of Windows.Forms.DataGridView)().Single()
            Assert.Contains(grid.Rows.Cast(Of Windows.Forms.DataGridViewRow)().SelectMany(Function(r) r.Cells.Cast(Of Windows.Forms.DataGridViewCell)()), Function(c) CStr(c.FormattedValue).StartsWith("151.5"))
            viewer.Close()
            MainStartup.Menus.AutoLoginCmbBx = "None"
            window.Hide()
        End Using
        File.Delete(settingsFile)
    End Sub

    ' Job 1: a controller's data log set-up is kept in ProcessData.db and in DataLogSettings{N}.XML.
    <Fact>
    Public Sub DataLogSettingsSurviveTheDatabaseAndTheXmlFile()
        Dim settings As New DataLogSettings With {.VarCkBx3 = True, .LogIntervalValue = "10.0", .UnitsCmboBx = 1, .TolEventCmBx = 2, .DataFileFolderPath = "/tmp/logs"}
        Dim dbPath As String = TempPath("ProcessData.db")
        File.Delete(dbPath)
        Dim manager As New DataLogConfigurationManager(dbPath)
        Assert.True(manager.SaveConfiguration(3, settings))
        Dim loaded As DataLogSettings = manager.LoadConfiguration(3)
        Assert.True(loaded.VarCkBx3)
        Assert.False(loaded.VarCkBx4)
        Assert.Equal(CShort(1), loaded.UnitsCmboBx)
        Assert.Equal("10.0", loaded.LogIntervalValue)
        Assert.Null(manager.LoadConfiguration(4))

        ' The database inspector lists the stored settings of controller 3.
        Using inspector As New DatabaseInspectorTool(dbPath)
            Dim boxes = AllControls(inspector).OfType(Of Windows.Forms.ComboBox)().ToList()
            boxes(0).SelectedItem = "DataLog"
            boxes(1).SelectedIndex = 2
            Dim grid = AllControls(inspector).OfType(Of Windows.Forms.DataGridView)().First()
            Dim row = grid.Rows.Cast(Of Windows.Forms.DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "VarCkBx3")
            Assert.Equal("True", row.Cells(2).Value)
        End Using

        Dim settingsFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        Directory.CreateDirectory(settingsFolder)
        Using writer As New StreamWriter(Path.Combine(settingsFolder, "DataLogSettings49.XML"))
            Call New XmlSerializer(GetType(DataLogSettings)).Serialize(writer, settings)
        End Using
        Dim fromFile As DataLogSettings = GetDataLogSettings.Readfile(New DataLogSettings, "DataLogSettings49.XML")
        Assert.True(fromFile.VarCkBx3)
        Assert.Equal(2, CInt(fromFile.TolEventCmBx))
        Dim missing As New DataLogSettings
        Assert.Same(missing, GetDataLogSettings.Readfile(missing, "DataLogSettings48.XML"))
    End Sub

    ' Job 4: with the audit trail on, switching Event 1 at a controller's panel is recorded in this
    ' month's encrypted audit file (not while the trail is off). Quality Control > Export Audit
    ' Trail opens the audit history: Load shows the file's rows and Export writes it as CSV.
    <Fact>
    Public Sub AuditTrailRecordsAnEventSwitchThatTheHistoryShowsAndExports()
        Dim folder As String = TempPath("Audit Trails")
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        MainStartup.AuditFolderPath = folder
        MainStartup.Menus.AuditCommentCkBx = False
        MainStartup.Menus.AuditPassword = "audit"
        Dim main = MainStartup.ControlMain10
        main.Name = "ControlMain10"
        MainStartup.SetupInfo10 = New SetupInfo With {.WelvimexName = "Oven 10", .WelvimexNumber = 10, .ComPortNumber = 10, .NetworkAddr = 1}
        Using controller As New ControllerStandIn.ModbusController("127.0.0.80", 502), user As New Operator1()
            controller.Start()
            Dim port = Member(Of AxMBAXPLib.AxMbaxp)(MainWindow(), "AxMbaxp10")
            port.IPAddr4 = 80
            Assert.True(port.OpenConnection())
            Dim toggle = Member(Of Windows.Forms.Control)(main, "Toggle1")
            Dim click = GetType(Windows.Forms.Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            MainStartup.Menus.AuditEnableCkBx = True
            click.Invoke(toggle, {EventArgs.Empty})
            MainStartup.Menus.AuditEnableCkBx = False
            click.Invoke(toggle, {EventArgs.Empty})
            port.CloseConnection()

            Dim auditFile As String = Directory.GetFiles(folder, "*Audit Trail_csv.encrypt").Single()
            Assert.DoesNotContain("Event 1", File.ReadAllText(auditFile))
            Member(Of Windows.Forms.ToolStripMenuItem)(MainWindow(), "ExportAuditTrailMenuItem").PerformClick()
            Dim history = MyForm(Of AuditTrailHistory)("AuditTrailHistory")
            user.Handle = Sub(f) ChooseFile(f, auditFile)
            Member(Of Windows.Forms.Button)(history, "LoadAuditBtn").PerformClick()
            Dim rows = Member(Of Windows.Forms.DataGridView)(history, "AuditHistoryGridView").Rows.Cast(Of Windows.Forms.DataGridViewRow)().Where(Function(r) CStr(r.Cells("WELVIMEX Name").Value) = "Oven 10").ToList()
            Assert.Equal({"Event 1 Set On"}, rows.Select(Function(r) CStr(r.Cells("Description").Value)))
            Member(Of Windows.Forms.Button)(history, "ExportBtn").PerformClick()
            Dim exported = Path.Combine(TempPath("CSV Audit Trails"), Path.GetFileName(auditFile).Replace("_csv.encrypt", ".csv"))
            Assert.Contains("""Event 1 Set On""", File.ReadAllText(exported))
            Member(Of Windows.Forms.Button)(history, "ReturnBtn").PerformClick()
        End Using
    End Sub

    ' Job 2: a controller's Data Logging > View Data Log opens its data log window. Start Data Log
    ' names a CSV log in the data log folder, the panel's data timer writes a row each tick while
    ' the panel shows a running profile (set here as its poll would), and End Data Log closes the
    ' log. With Encrypt Data Log File in the data log settings the end leaves it only encrypted,
    ' and Load Data opens it, decrypted, in the window.
    <Fact>
    Public Sub CsvDataLogIsStartedEndedAndViewedFromTheDataLogWindow()
        Dim folder As String = TempPath("Logs 9")
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Dim main = MainStartup.ControlMain9
        main.Name = "ControlMain9"
        MainStartup.SetupInfo9 = New SetupInfo With {.WelvimexName = "Oven 9", .WelvimexNumber = 9, .ComPortNumber = 9, .NetworkAddr = 1, .Loop1 = "YES"}
        For Each shown In {"ProfileStatusValue1=Running", "StepTypeValue1=Soak", "ZoneValue1=151.5", "CurrentSetpoint1=150.0", "TargetSetpoint1=150.0"}
            Member(Of Windows.Forms.Label)(main, shown.Split("="c)(0)).Text = shown.Split("="c)(1)
        Next
        Dim profiles = Member(Of Windows.Forms.ComboBox)(main, "ProfileCmBx")
        profiles.SelectedIndex = profiles.Items.Add("1:Cure")
        Dim logs As New List(Of String)
        Using controller As New ControllerStandIn.ModbusController("127.0.0.79", 502), user As New Operator1()
            controller.Start()
            Dim port = Member(Of AxMBAXPLib.AxMbaxp)(MainWindow(), "AxMbaxp9")
            port.IPAddr4 = 79
            Assert.True(port.OpenConnection())
            Member(Of Windows.Forms.Timer)(main, "DataTimer").Interval = 200
            Dim window As ViewData = Nothing
            For Each encrypt In {False, True}
                MainStartup.DataLogSettings9 = New DataLogSettings With {.DataFileFolderPath = folder, .DateFormat = "MM/dd/yyyy", .ZoneInnerCkBx1 = True, .EncryptCkBx = encrypt}
                window = MyForm(Of ViewData)("IViewData9")
                ' Mono's grid fails to bind a table while it sizes its columns to the displayed cells.
                    Member(Of Windows.Forms.ToolStripMenuItem)(main, "ViewDataLogMenuItem").PerformClick()
                Member(Of Windows.Forms.Button)(window, "StartDataLogBtn").PerformClick()
                Pump(1.5)
                Member(Of Windows.Forms.Button)(window, "EndDataLogBtn").PerformClick()
                logs.Add(Member(Of Windows.Forms.Label)(window, "FileLbl").Text)
                If Not encrypt Then Member(Of Windows.Forms.Button)(window, "ReturnBtn").PerformClick()
            Next
            port.CloseConnection()
            Dim plain = File.ReadAllLines(logs(0))
            Assert.StartsWith("Date,Time,Zone 1,", plain(0))
            Assert.True(plain.Count(Function(l) l.Contains(",151.5,")) >= 2)
            Assert.EndsWith("End of Datalog File", plain.Last())
            Assert.EndsWith("_csv.encrypt", logs(1))
            Assert.False(File.Exists(logs(1).Replace("_csv.encrypt", ".csv")))
            Assert.DoesNotContain("Date,Time", File.ReadAllText(logs(1)))

            user.Handle = Sub(f) ChooseFile(f, logs(1))
            Member(Of Windows.Forms.Button)(window, "LoadDataBtn").PerformClick()
            Dim grid = Member(Of Windows.Forms.DataGridView)(window, "DataViewerDGV")
            Assert.True(grid.Columns.Contains("Data_Log_Notes"))
            Assert.Equal("151.5", grid.Rows(0).Cells("Zone 1").Value)
            Member(Of Windows.Forms.Button)(window, "ReturnBtn").PerformClick()
        End Using
    End Sub

    ' Job 5: a finished log in the data log folder (as the window's own logs name their notes column), opened in
    ' a controller's View Data Log window, is signed there: the Electronic Signature dialog checks
    ' the user's password, the signature rows are added to the log and it is saved as signed XML,
    ' which Verify accepts until the file is changed.
    <Fact>
    Public Sub DataLogSignedInTheDataLogWindowVerifiesUntilChanged()
        Dim folder As String = TempPath("Logs 11")
        Directory.CreateDirectory(folder)
        Dim log As String = Path.Combine(folder, "Run11.csv")
        File.WriteAllLines(log, {"Date,Time,Zone 1,Data_Log_Notes", "12182026,0401:05,150.0,", ",,,End of Datalog File"})
        Dim settingsFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView", "Settings", "SettingsWELVIMEX11.XML")
        Directory.CreateDirectory(Path.GetDirectoryName(settingsFile))
        Dim info As New SetupInfo With {.WelvimexName = "Oven 11", .IPAddress = "127.0.0.91", .SaveFlag = GlobalVariables.Version, .WelvimexNumber = 11, .WELVIMEXRowNumber = 10, .NetworkAddr = 1, .ComPortNumber = 11, .WELVIMEXConfig = "1", .Loop1 = "YES"}
        info.ComPortArray(0) = 11
        Assert.True(File1.SaveXML(settingsFile, info, GetType(SetupInfo)))
        MainStartup.Menus.DigitalSigCkBx = True
        MainStartup.Menus.UserPINCkBx = False
        Using controller As New ControllerStandIn.ModbusController("127.0.0.91", 502), answers As New Operator1()
            controller.Start()
            Dim start = MainWindow()
            If Not start.Visible Then
                start.Show()
                Pump(3)
                Member(Of Windows.Forms.ToolStripMenuItem)(start, "FileMenuItem").Enabled = True
            End If
            Populate.GridView()
            Member(Of Windows.Forms.TabControl)(start, "MainTab").SelectedTab = MainStartup.WELVIMEX11
            LogInSupervisor()
            Pump(1)
            Dim main = MainStartup.ControlMain11
            MainStartup.DataLogSettings11.DataFileFolderPath = folder
            Dim window = MyForm(Of ViewData)("IViewData11")
            Member(Of Windows.Forms.ToolStripMenuItem)(main, "ViewDataLogMenuItem").PerformClick()
            answers.Handle = Sub(f) ChooseFile(f, log)
            Member(Of Windows.Forms.Button)(window, "LoadDataBtn").PerformClick()
            answers.Handle = Sub(f)
                              If Not TypeOf f Is ElectronicSignature Then Return
                              Member(Of Windows.Forms.TextBox)(f, "UserNameTxBx").Text = "quinn"
                              Member(Of Windows.Forms.TextBox)(f, "PasswordTxBx").Text = "Sign#2026"
                              Member(Of Windows.Forms.RadioButton)(f, "AcceptRBtn").Checked = True
                              Member(Of Windows.Forms.Button)(f, "SignBtn").PerformClick()
                          End Sub
            Member(Of Windows.Forms.Button)(window, "SignBtn").PerformClick()
            Assert.Contains(",,,User: quinn", File.ReadAllLines(log))
            Assert.Contains(",,,Acceptance: Document Accepted ", File.ReadAllLines(log))
            Dim signed As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView", "Signed Data Log Files", "Run11_csv_signed.xml")
            answers.Handle = Sub(f) ChooseFile(f, signed)
            Member(Of Windows.Forms.Button)(window, "VerifyBtn").PerformClick()
            File.WriteAllText(signed, File.ReadAllText(signed).Replace("150.0", "155.0"))
            Member(Of Windows.Forms.Button)(window, "VerifyBtn").PerformClick()
            Assert.Contains(answers.Said, Function(m) m.Contains("Signature verified"))
            Assert.Contains(answers.Said, Function(m) m.Contains("Invalid signature"))
            Member(Of Windows.Forms.Button)(window, "ReturnBtn").PerformClick()
            For Each name In {"ArrayTimer", "DataTimer", "ChartTimer", "AlarmTimer"}
                Member(Of Windows.Forms.Timer)(main, name).Enabled = False
            Next
            KillComs.Now()
            Member(Of Windows.Forms.ToolStripMenuItem)(start, "LogoutMenuItem").PerformClick()
            start.Hide()
        End Using
        File.Delete(settingsFile)
    End Sub

    ' Job 6: the report editor saves the report set-up that the report reads back for its controller.
    <Fact>
    Public Sub ReportEditorSavesTheSettingsTheReportReads()
        Dim setup As New SetupInfo With {.WelvimexNumber = 47}
        Using editor As New ReportEditorForm(Nothing, setup, New ReportMgr())
            editor.Show()
            editor.Controls.Find("txtTitle1", True).Single().Text = "Cure Oven 7"
            CType(editor.Controls.Find("btnSave", True).Single(), Windows.Forms.Button).PerformClick()
        End Using
        Assert.True(CBool(setup.ViewReportNode))
        Assert.Equal("Cure Oven 7", GetReport.Readfile(New ReportMgr(), "ReportSettings47.XML").TitleLbl1)
    End Sub

    ' Job 6: at the end of a profile the controller's panel shows its report, titled from the
    ' report set-up, and passed since the profile completed within its tolerance bands. The profile
    ' end turns the data log label OFF while the log is open; the panel's next data timer tick,
    ' with its controller connected, ends the log and shows the report.
    <Fact>
    Public Sub ProfileEndShowsTheControllersReport()
        Dim main = MainStartup.ControlMain8
        main.Name = "ControlMain8"
        MainStartup.SetupInfo8.WelvimexNumber = 8
        MainStartup.SetupInfo8.ComPortNumber = 8
        MainStartup.SetupInfo8.ViewReportNode = True
        MainStartup.ReportSettings8.ReportCkBx = True
        MainStartup.DataLogSettings8.DateFormat = "MM/dd/yyyy"
        GetType(Main1).GetField("ProfileCompleted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(main, 1)
        Dim settingsFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        Directory.CreateDirectory(settingsFolder)
        Assert.True(File1.SaveXML(Path.Combine(settingsFolder, "ReportSettings8.XML"), New ReportMgr With {.ReportCkBx = True, .TitleLbl1 = "Cure Oven 8"}, GetType(ReportMgr)))
        main.DataLogInit = True
        Member(Of Windows.Forms.Label)(main, "EnableLbl").Text = "OFF"

        Using controller As New ControllerStandIn.ModbusController("127.0.0.78", 502)
            controller.Start()
            Dim port = Member(Of AxMBAXPLib.AxMbaxp)(MainWindow(), "AxMbaxp8")
            port.IPAddr4 = 78
            Assert.True(port.OpenConnection())
            Dim timer = Member(Of Windows.Forms.Timer)(main, "DataTimer")
            timer.Interval = 100
            timer.Enabled = True
            Pump(1)
            port.CloseConnection()
        End Using
        Dim report = MyForm(Of Report)("IReport8")
        Assert.Same(report, main.ReportTemp)
        Assert.True(report.Visible)
        Assert.Equal("Cure Oven 8", report.Controls.Find("TitleLbl1", True).Single().Text)
        Assert.Equal("PASS", report.Controls.Find("PassLbl1", True).Single().Text)
        report.Close()
    End Sub

    ' Job 7: Settings > Email/SMS Notifications takes the SMTP server (a local one here), sender
    ' and recipients; with alarm e-mail on, a controller's row turning to Alarm in the network view
    ' sends the notice there.
    <Fact>
    Public Sub AlarmEmailGoesToTheServerSetInTheEmailSettings()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim received As String = ""
        Dim server = Task.Run(Sub()
                                  Using client = listener.AcceptTcpClient(), stream = client.GetStream(),
                                        reader As New StreamReader(stream), writer As New StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                                      writer.WriteLine("220 localhost")
                                      Dim inData As Boolean = False
                                      Do
                                          Dim line As String = reader.ReadLine()
                                          If line Is Nothing Then Exit Do
                                          If inData Then
                                              If line = "." Then inData = False : writer.WriteLine("250 OK") Else received &= line & vbLf
                                          ElseIf line.StartsWith("DATA") Then
                                              inData = True : writer.WriteLine("354 Go on")
                                          ElseIf line.StartsWith("QUIT") Then
                                              writer.WriteLine("221 Bye") : Exit Do
                                          Else
                                              writer.WriteLine(If(line.StartsWith("EHLO"), "250 localhost", "250 OK"))
                                          End If
                                      Loop
                                  End Using
                              End Sub)
        Dim settingsFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView", "Settings", "SettingsWELVIMEX12.XML")
        Directory.CreateDirectory(Path.GetDirectoryName(settingsFile))
        Dim info As New SetupInfo With {.WelvimexName = "Chamber 12", .IPAddress = "127.0.0.92", .SaveFlag = GlobalVariables.Version, .WelvimexNumber = 12, .WELVIMEXRowNumber = 11, .NetworkAddr = 1, .ComPortNumber = 12, .WELVIMEXConfig = "1", .Loop1 = "YES"}
        info.ComPortArray(0) = 12
        Assert.True(File1.SaveXML(settingsFile, info, GetType(SetupInfo)))
        Using controller As New ControllerStandIn.ModbusController("127.0.0.92", 502), user As New Operator1()
            controller.Start()
            Dim window = MainWindow()
            If Not window.Visible Then
                window.Show()
                Pump(3)
                Member(Of Windows.Forms.ToolStripMenuItem)(window, "FileMenuItem").Enabled = True
            End If
            Populate.GridView()
            LogInSupervisor()
            Member(Of Windows.Forms.ToolStripMenuItem)(window, "EmailMenuItem").PerformClick()
            Dim settings = MyForm(Of Email1)("Email1")
            Member(Of Windows.Forms.TextBox)(settings, "ServerSmtpTxtBx").Text = "127.0.0.1"
            Member(Of Windows.Forms.TextBox)(settings, "PortTxBx").Text = CType(listener.LocalEndpoint, IPEndPoint).Port.ToString()
            Member(Of Windows.Forms.TextBox)(settings, "ServerEmailAddrTxtBx").Text = "oven@localhost"
            Member(Of Windows.Forms.TextBox)(settings, "ToAddrTxtBx").Text = "operator@localhost; shift@localhost"
            Member(Of Windows.Forms.Button)(settings, "ReturnBtn").PerformClick()
            MainStartup.Menus.EmailAlarm = True
            Dim row = Member(Of Windows.Forms.DataGridView)(window, "DataGridView1").Rows.Cast(Of Windows.Forms.DataGridViewRow)().Single(Function(r) CStr(r.Cells("WelvimexName").Value) = "Chamber 12")
            row.Cells(1).Value = "Alarm" ' as the controller's poll marks it
            MainStartup.Menus.EmailAlarm = False
            Assert.Contains(user.Said, Function(m) m.Contains("Email for Alarm Event Sent Successfully"))
            For Each name In {"ArrayTimer", "DataTimer", "ChartTimer", "AlarmTimer"}
                Member(Of Windows.Forms.Timer)(MainStartup.ControlMain12, name).Enabled = False
            Next
            KillComs.Now()
            Member(Of Windows.Forms.ToolStripMenuItem)(window, "LogoutMenuItem").PerformClick()
            window.Hide()
        End Using
        DeleteSetting("EmailContacts", "Email1")
        File.Delete(settingsFile)
        server.Wait(5000)
        listener.Stop()
        Assert.Contains("Chamber 12 Alarm Status:", received)
        Assert.Contains("shift@localhost", received)
    End Sub

    ' Job 7: at the end of a profile the finished log goes by FTP to the site set in FTP Login; the
    ' code asks for active mode, so this small server opens the data connection back to the port
    ' the program names.
    <Fact>
    Public Sub FinishedLogIsUploadedToTheFtpSite()
        Dim log As String = TempPath("Run3.csv")
        File.WriteAllText(log, "Date,Time,Zone 1" & vbCrLf & "12182026,0701:00,150.0" & vbCrLf)
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim said As New List(Of String)
        Dim stored As String = Nothing
        Dim server = Task.Run(Sub()
                                  Using client = listener.AcceptTcpClient(), stream = client.GetStream(),
                                        reader As New StreamReader(stream), writer As New StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                                      writer.WriteLine("220 ready")
                                      Dim dataPort As IPEndPoint = Nothing
                                      Do
                                          Dim line As String = reader.ReadLine()
                                          If line Is Nothing Then Exit Do
                                          said.Add(line)
                                          Dim verb = line.Split(" "c)(0).ToUpperInvariant()
                                          If verb = "USER" Then
                                              writer.WriteLine("331 password")
                                          ElseIf verb = "PASS" Then
                                              writer.WriteLine("230 logged in")
                                          ElseIf verb = "PWD" Then
                                              writer.WriteLine("257 ""/""")
                                          ElseIf verb = "PORT" Then
                                              Dim n = line.Substring(5).Split(","c).Select(Function(x) CInt(x)).ToArray()
                                              dataPort = New IPEndPoint(IPAddress.Parse($"{n(0)}.{n(1)}.{n(2)}.{n(3)}"), n(4) * 256 + n(5))
                                              writer.WriteLine("200 PORT ok")
                                          ElseIf verb = "STOR" Then
                                              Using data As New TcpClient()
                                                  data.Connect(dataPort)
                                                  writer.WriteLine("150 opening")
                                                  stored = New StreamReader(data.GetStream()).ReadToEnd()
                                              End Using
                                              writer.WriteLine("226 stored")
                                          ElseIf verb = "QUIT" Then
                                              writer.WriteLine("221 bye") : Exit Do
                                          Else
                                              writer.WriteLine("200 ok")
                                          End If
                                      Loop
                                  End Using
                              End Sub)
        Using login As New FTPLogin(), main As New Main1()
            login.Show()
            login.Controls.Find("FTPSiteTxBx", True).Single().Text = "ftp://127.0.0.1"
            login.Controls.Find("FTPUserNameTxBx", True).Single().Text = "oven"
            login.Controls.Find("FTPPasswordTxBx", True).Single().Text = "kiln"
            login.Controls.Find("PortTxBx", True).Single().Text = CType(listener.LocalEndpoint, IPEndPoint).Port.ToString()
            CType(login.Controls.Find("ReturnBtn", True).Single(), Windows.Forms.Button).PerformClick()
            main.DataLogSettingsTemp = New DataLogSettings With {.FTPChkBx = True}
            GetType(Main1).GetField("DataLogFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(main, log)
            GetType(Main1).GetMethod("HandleFTPUpload", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, Nothing)
        End Using
        server.Wait(5000)
        listener.Stop()
        Assert.Contains("USER oven", said)
        Assert.Contains("PASS kiln", said)
        Assert.Contains(said, Function(l) l.StartsWith("STOR ") AndAlso l.EndsWith("Run3.csv"))
        Assert.Equal(File.ReadAllText(log), stored)
    End Sub
End Class
