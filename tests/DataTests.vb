Imports System.IO
Imports System.Windows.Forms
Imports Profile.Utility.Tests.Person

' The data jobs on the oven of ChartTests.vb (Oven.Ready: the program's start, Add New WELVIMEX, Security, Login),
' each through the panel's and the main window's menus and buttons.
Public Class DataTests
    ' Security > System: a box ticked and Return (which keeps the settings).
    Private Shared Sub SecurityOption(box As String)
        Choose(Sue.Start(), "SecurityMenuItem")
        Dim security = Forms(Of Security1)("Security1")
        C(Of CheckBox)(security, box).Checked = True
        C(Of Button)(security, "ReturnBtn").PerformClick()
    End Sub

    ' The controller running profile 1 in a soak step, as its panel then shows it.
    Private Shared Sub RunProfile(panel As Main1)
        Controller.Register(1, 16592) = 87 ' step type Soak
        Controller.Register(1, 16568) = 149 ' profile status Running
        Assert.True(Person.WaitFor(Function() C(Of Label)(panel, "StepTypeValue1").Text = "Soak" AndAlso C(Of Label)(panel, "ProfileStatusValue1").Text = "Running", 20))
    End Sub

    ' View Data Log: Start Data Log, a few data ticks, End Data Log; the log's name as the window shows it.
    Private Shared Function WriteLog(panel As Main1, encrypt As Boolean) As String
        LogEverything(panel, encrypt)
        Choose(panel, "ViewDataLogMenuItem")
        Dim window = Forms(Of ViewData)("IViewData1")
        C(Of Button)(window, "StartDataLogBtn").PerformClick()
        Pump(12)
        C(Of Button)(window, "EndDataLogBtn").PerformClick()
        Return C(Of Label)(window, "FileLbl").Text
    End Function

    ' Setup Data Logging keeps every reading at the saved interval (2 s) in ProcessData.db: View Log Activity shows
    ' them with the polled value, and Historical Data Viewer > Manage Sessions lists the session with its records (and
    ' the newer, smaller one that unticking and ticking Enable Data Logging starts) by size either way, its controls
    ' apart and readable, its search filtering the list.
    <Fact>
    Public Sub LoggedReadingsAtTheSavedIntervalShowInLogActivityAndTheSessionManager()
        Dim panel = Ready()
        LogEverything(panel)
        Pump(9)
        Choose(panel, "ViewLogActivityToolStripMenuItem")
        Dim activity = Open(Of DataLogViewerDialog)()
        Dim grid = C(Of DataGridView)(activity, "dgvData")
        Dim rows = grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("Frequency").Value) = "DataLog").ToList()
        Assert.True(rows.Count >= 3)
        Assert.Equal("151.00", CStr(rows(0).Cells(grid.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Name.StartsWith("PV 1 Inner (")).Index).Value))
        ' Readings at the saved 2 s, not the 10 s the old fault logged at: a busy machine delays or skips ticks, so
        ' only the closest two of the first readings are held to well under 10 s apart.
        Dim times = rows.Take(5).Select(Function(r) Date.Parse(CStr(r.Cells("Timestamp").Value))).ToList()
        Assert.True(Enumerable.Range(0, times.Count - 1).Min(Function(i) Math.Abs((times(i) - times(i + 1)).TotalSeconds)) < 8)
        activity.Close()
        WithDialog(Of DataLoggingConfigurationDialog)(Sub() Choose(panel, "SetupDataLoggingMenuItem"),
            Sub(d)
                ShowTab(d, "tabSession")
                C(Of CheckBox)(d, "chkLogOnPowerOn").Checked = False
                C(Of Button)(d, "btnApply").PerformClick()
                C(Of CheckBox)(d, "chkLogOnPowerOn").Checked = True
                C(Of Button)(d, "btnOK").PerformClick()
            End Sub)

        Choose(panel, "HistoricalDataViewerMenuItem")
        Dim viewer = Open(Of HistoricalViewerForm)()
        ' What the window shows is read while it is open and checked once it is closed (the program's own handler takes
        ' what a dialog's timer tick throws).
        Dim session = "", misplaced As New List(Of String), found = True, largest, smallest As New List(Of Double)
        WithDialog(Of SessionManagerDialog)(Sub() C(Of Button)(viewer, "btnManageSessions").PerformClick(),
            Sub(d)
                Dim table = C(Of DataGridView)(d, "dgvSessions"), sizes = Function() table.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDbl(r.Cells("SizeMB").Value)).ToList()
                C(Of ComboBox)(d, "cboSortBy").SelectedItem = "Size (Largest)"
                largest = sizes()
                Dim listed = table.Rows(0)
                C(Of ComboBox)(d, "cboSortBy").SelectedItem = "Size (Smallest)"
                smallest = sizes()
                session = CStr(listed.Cells("SessionName").Value) & " " & CStr(listed.Cells("RecordCount").Value)
                For Each box As Control In {d, C(Of Panel)(d, "pnlInfo"), C(Of Panel)(d, "pnlFilter"), C(Of Panel)(d, "pnlDeleteOld")}
                    Dim parts = box.Controls.Cast(Of Control).ToList()
                    misplaced.AddRange(parts.Where(Function(a) Not box.ClientRectangle.Contains(a.Bounds) OrElse parts.Any(Function(b) b IsNot a AndAlso b.Bounds.IntersectsWith(a.Bounds)) OrElse (TypeOf a Is Button OrElse TypeOf a Is Label) AndAlso a.Text = "").Select(Function(a) a.Name))
                Next
                C(Of TextBox)(d, "txtSearch").Text = "no such oven"
                found = listed.Visible
                d.Close()
            End Sub)
        viewer.Close()
        Assert.Equal(largest.OrderByDescending(Function(s) s), largest)
        Assert.Equal(largest.OrderBy(Function(s) s), smallest)
        Assert.True(largest.First() > largest.Last())
        Assert.StartsWith("Oven A_", session)
        Assert.True(CInt(session.Split(" "c).Last()) > 0)
        Assert.Empty(misplaced)
        Assert.False(found)
    End Sub

    ' View Data Log while the profile runs: Start and End Data Log write a CSV log of the polled readings into the
    ' data log folder; with Encrypt data files (Setup Data Logging) the log is kept only encrypted, and Load Data
    ' shows it decrypted.
    <Fact>
    Public Sub CsvDataLogPlainAndEncryptedIsWrittenAndLoaded()
        Dim panel = Ready()
        RunProfile(panel)
        Dim plain = WriteLog(panel, False)
        Dim encrypted = WriteLog(panel, True)
        ' View Data Log closed while the encrypted log runs and opened again: End Data Log keeps the log in that folder.
        C(Of Button)(Forms(Of ViewData)("IViewData1"), "StartDataLogBtn").PerformClick()
        Pump(6)
        C(Of Button)(Forms(Of ViewData)("IViewData1"), "ReturnBtn").PerformClick()
        Choose(panel, "ViewDataLogMenuItem")
        C(Of Button)(Forms(Of ViewData)("IViewData1"), "EndDataLogBtn").PerformClick()
        Dim reopened = C(Of Label)(Forms(Of ViewData)("IViewData1"), "FileLbl").Text
        Assert.Equal(Path.GetDirectoryName(encrypted.Replace("\", "/")), Path.GetDirectoryName(reopened.Replace("\", "/")))
        Assert.DoesNotContain("Date,Time", File.ReadAllText(reopened))
        LogEverything(panel, False)
        ' The data log folder gone while a plain log runs (its drive or share removed): the rows it loses are reported.
        Dim folder = Path.Combine(Data, "Data Log Files")
        C(Of Button)(Forms(Of ViewData)("IViewData1"), "StartDataLogBtn").PerformClick()
        Pump(4)
        Directory.Move(folder, folder & " gone")
        Pump(8)
        Directory.Move(folder & " gone", folder)
        C(Of Button)(Forms(Of ViewData)("IViewData1"), "EndDataLogBtn").PerformClick()
        Assert.Contains(Sue.Said, Function(s) s.Contains("WriteData Error"))
        Controller.Register(1, 16568) = 251

        Dim lines = File.ReadAllLines(plain)
        Assert.StartsWith("Date,Time,Zone 1,", lines(0))
        Assert.Contains("Data_Log_Notes", lines(0))
        Assert.True(lines.Count(Function(l) l.Contains(",151.0")) >= 2)
        Assert.All(lines.Where(Function(l) l.Contains(",151.0")), Sub(l) Assert.Matches("^\d\d:\d\d:\d\d$", l.Split(","c)(1)))
        Assert.EndsWith("End of Datalog File", lines.Last())
        Assert.EndsWith("_csv.encrypt", encrypted)
        Assert.False(File.Exists(encrypted.Replace("_csv.encrypt", ".csv")))
        Assert.DoesNotContain("Date,Time", File.ReadAllText(encrypted))

        Dim window = Forms(Of ViewData)("IViewData1")
        ChooseFile(Sub() C(Of Button)(window, "LoadDataBtn").PerformClick(), encrypted)
        Dim grid = C(Of DataGridView)(window, "DataViewerDGV")
        Assert.True(grid.Columns.Contains("Data_Log_Notes"))
        Assert.StartsWith("151.0", CStr(grid.Rows(0).Cells("Zone 1").Value))
        C(Of Button)(window, "ReturnBtn").PerformClick()
    End Sub

    ' A log the program wrote, opened with Load Data, is signed (digital signatures on in Security): the Electronic
    ' Signature dialog checks the password, the signature is added to the log and kept as signed XML, which Verify
    ' accepts, and refuses once the file is changed, as it refuses an XML file never signed.
    <Fact>
    Public Sub LogWrittenByTheProgramIsSignedAndVerifiedUntilChanged()
        Dim panel = Ready()
        SecurityOption("DigitalSigCkBx")
        RunProfile(panel)
        Dim log = WriteLog(panel, False)
        Controller.Register(1, 16568) = 251
        Dim window = Forms(Of ViewData)("IViewData1")
        ChooseFile(Sub() C(Of Button)(window, "LoadDataBtn").PerformClick(), log)
        WithDialog(Of ElectronicSignature)(Sub() C(Of Button)(window, "SignBtn").PerformClick(),
            Sub(d)
                C(Of TextBox)(d, "UserNameTxBx").Text = "sue"
                C(Of TextBox)(d, "PasswordTxBx").Text = "Oven#2026"
                C(Of RadioButton)(d, "AcceptRBtn").Checked = True
                C(Of Button)(d, "SignBtn").PerformClick()
            End Sub)
        Assert.Contains(File.ReadAllLines(log), Function(l) l.Contains("User: sue"))
        Dim signed = Path.Combine(Data, "Signed Data Log Files", Path.GetFileName(log.Replace("\", "/")).Replace(".csv", "_csv_signed.xml"))
        Dim unsigned = Path.Combine(Data, "Signed Data Log Files", "Unsigned.xml") ' an XML file never signed
        File.WriteAllText(unsigned, "<Data_Log><Row>151.0</Row></Data_Log>")
        ChooseFile(Sub() C(Of Button)(window, "VerifyBtn").PerformClick(), unsigned)
        Assert.Contains("Invalid signature", Sue.Said.Last())
        Dim said = Sue.Said.Count
        ChooseFile(Sub() C(Of Button)(window, "VerifyBtn").PerformClick(), signed)
        File.WriteAllText(signed, File.ReadAllText(signed).Replace("151.0", "155.0"))
        ChooseFile(Sub() C(Of Button)(window, "VerifyBtn").PerformClick(), signed)
        Assert.Contains(Sue.Said.Skip(said), Function(m) m.Contains("Signature verified"))
        Assert.Contains(Sue.Said.Skip(said), Function(m) m.Contains("Invalid signature"))
        ' A copy of the log in another folder, opened with Load Data and signed again, takes the new signature itself.
        Dim copy = Path.Combine(Data, "Copied Logs", Path.GetFileName(log.Replace("\", "/")))
        Directory.CreateDirectory(Path.GetDirectoryName(copy))
        File.Copy(log, copy)
        ChooseFile(Sub() C(Of Button)(window, "LoadDataBtn").PerformClick(), copy)
        WithDialog(Of ElectronicSignature)(Sub() C(Of Button)(window, "SignBtn").PerformClick(),
            Sub(d)
                C(Of TextBox)(d, "UserNameTxBx").Text = "sue"
                C(Of TextBox)(d, "PasswordTxBx").Text = "Oven#2026"
                C(Of RadioButton)(d, "AcceptRBtn").Checked = True
                C(Of Button)(d, "SignBtn").PerformClick()
            End Sub)
        Assert.Equal(2, File.ReadAllLines(copy).Count(Function(l) l.Contains("User: sue")))
        C(Of Button)(window, "ReturnBtn").PerformClick()
    End Sub

    ' With the audit trail on (Security), an action (Graph Setup applied) is written to this month's encrypted audit
    ' file; Quality Control > View Active Audit Trail lists it, Export Audit Trail loads the file and exports it as CSV.
    <Fact>
    Public Sub AuditTrailRecordsAnActionThatIsViewedAndExported()
        Dim panel = Ready()
        SecurityOption("AuditEnableCkBx")
        WithDialog(Of ChartCustomizationDialog)(Sub() Choose(panel, "GraphSetupMenuItem"), Sub(d) C(Of Button)(d, "btnOK").PerformClick())
        ' So is a number entered in Remote Control for variable 5 (made writable in Edit Units/Labels), with the value it
        ' replaced as the old value.
        Controller.Register(1, 15936) = 1215 ' variable 5 is analog
        Dim main = Sue.Start()
        Dim controllers = C(Of DataGridView)(main, "DataGridView1")
        controllers.CurrentCell = controllers.Rows(0).Cells(0)
        Choose(main, "LabelsMenuItem")
        Assert.True(Person.WaitFor(Function() Open(Of SetupEdit)() IsNot Nothing))
        C(Of CheckBox)(Open(Of SetupEdit)(), "ReadOnlyCkBx5").Checked = False
        C(Of Button)(Open(Of SetupEdit)(), "ExitButton").PerformClick()
        Choose(panel, "RemoteControlMenuItem")
        Dim box = C(Of TextBox)(Open(Of Variables)(), "VarValueTxt5")
        box.Focus()
        box.Text = "12.5"
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.Enter)})
        Open(Of Variables)().Close()
        Choose(main, "ViewAuditTrailMenuItem")
        Dim active = Forms(Of AuditTrail)("AuditTrail")
        Assert.Contains(C(Of DataGridView)(active, "AuditGridView").Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)), Function(c) CStr(c.Value) = "Chart Customization Applied")
        Dim entered = C(Of DataGridView)(active, "AuditGridView").Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Description").Value) = "Variable 5 Changed")
        Assert.Equal({"0", "12.5"}, {CStr(entered.Cells("OldValue").Value), CStr(entered.Cells("NewValue").Value)})
        Dim file = C(Of Label)(active, "AuditTrailFileLbl").Text
        Assert.DoesNotContain("Chart Customization Applied", IO.File.ReadAllText(file))
        C(Of Button)(active, "ReturnBtn").PerformClick()

        Choose(main, "ExportAuditTrailMenuItem")
        Dim history = Forms(Of AuditTrailHistory)("AuditTrailHistory")
        ChooseFile(Sub() C(Of Button)(history, "LoadAuditBtn").PerformClick(), file)
        Assert.Contains(C(Of DataGridView)(history, "AuditHistoryGridView").Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("Description").Value) = "Chart Customization Applied")
        ChooseFile(Sub() C(Of Button)(history, "ExportBtn").PerformClick(), file)
        Assert.Contains("Chart Customization Applied", IO.File.ReadAllText(file.Replace("_csv.encrypt", ".csv").Replace("Audit Trails", "CSV Audit Trails")))
        C(Of Button)(history, "ReturnBtn").PerformClick()
    End Sub

    ' QA Reports > Configure Report keeps the report's title for the controller: opened again it shows it, and the
    ' QA report takes it.
    <Fact>
    Public Sub ReportEditorSavesTheTitleTheReportsRead()
        Dim panel = Ready()
        WithDialog(Of ReportEditorForm)(Sub() Choose(panel, "ConfigureReportMenuItem"),
            Sub(f)
                C(Of TextBox)(f, "txtTitle1").Text = "Cure Oven A"
                C(Of Button)(f, "btnSave").PerformClick()
            End Sub)
        Assert.Contains("Cure Oven A", File.ReadAllText(Path.Combine(SettingsFolder, "ReportSettings1.XML")))
        WithDialog(Of ReportEditorForm)(Sub() Choose(panel, "ConfigureReportMenuItem"),
            Sub(f)
                Assert.Equal("Cure Oven A", C(Of TextBox)(f, "txtTitle1").Text)
                f.Close()
            End Sub)
        WithDialog(Of QAReportForm)(Sub() Choose(panel, "ViewReportMenuItem"),
            Sub(f)
                Assert.Equal("Cure Oven A", C(Of Label)(f, "TitleLbl1").Text)
                f.Close()
            End Sub)
    End Sub

    ' With reports on (Configure Report) and data logging during the profile (Setup Data Logging), the profile's run
    ' starts a data log at its second step, and its end closes the log and shows the controller's report, saved as PDF
    ' into the report folder.
    <Fact>
    Public Sub ProfileEndShowsTheControllersReport()
        Dim panel = Ready()
        WithDialog(Of ReportEditorForm)(Sub() Choose(panel, "ConfigureReportMenuItem"),
            Sub(f)
                C(Of TextBox)(f, "txtTitle1").Text = "Cure Oven A"
                C(Of CheckBox)(f, "chkAutoSavePDF").Checked = True
                C(Of Button)(f, "btnSave").PerformClick()
            End Sub)
        WithDialog(Of DataLoggingConfigurationDialog)(Sub() Choose(panel, "SetupDataLoggingMenuItem"),
            Sub(d)
                ShowTab(d, "tabSession")
                C(Of CheckBox)(d, "chkLogOnPowerOn").Checked = True
                C(Of CheckBox)(d, "chkLogDuringProfile").Checked = True
                C(Of Button)(d, "btnOK").PerformClick()
            End Sub)
        RunProfile(panel)
        Controller.Register(1, 16590) = 2 ' the log starts with the profile's second step
        Assert.True(Person.WaitFor(Function() C(Of Label)(panel, "EnableLbl").Text.Contains("ON"), 30), C(Of Label)(panel, "EnableLbl").Text)
        Pump(6)
        Controller.Register(1, 16568) = 252 ' completed
        Dim report = Forms(Of Report)("IReport1")
        Assert.True(Person.WaitFor(Function() report.Visible, 40), String.Join("|", Sue.Said))
        Assert.Equal("Cure Oven A", C(Of Label)(report, "TitleLbl1").Text)
        Assert.Contains("End of Datalog File", File.ReadAllText(C(Of Label)(Forms(Of ViewData)("IViewData1"), "FileLbl").Text))
        Dim reports = Path.Combine(Path.GetDirectoryName(SettingsFolder), "Reports")
        Assert.True(Person.WaitFor(Function() Directory.Exists(reports) AndAlso Directory.GetFiles(reports, "*.pdf").Length > 0, 20))
        Assert.Contains("(Cure Oven A)", File.ReadAllText(Directory.GetFiles(reports, "*.pdf").Single()))
        report.Close()
        Controller.Register(1, 16568) = 251
    End Sub
End Class

' A later start (in a process of its own, as the program starts once a process) on what an earlier session wrote
' (tests/data/Passwords): FTP Login's site, user and password and the audit trail turned on in Security, saved encrypted in
' SettingsF4TM.XML, the supervisor sue, and this month's audit file with that session's entry.
Public Class DataStartTests
    ' FTP Login shows the password typed there, and an audited action (Graph Setup applied) is added to the audit file,
    ' which Export Audit Trail loads with the earlier session's entry.
    <Fact>
    Public Sub SavedFtpAndAuditPasswordsServeAfterTheRestart()
        EmptyDataFolder()
        Directory.CreateDirectory(SettingsFolder)
        Dim saved = Path.Combine(AppContext.BaseDirectory, "data")
        File.Copy(Path.Combine(saved, "SettingsWELVIMEX1.XML"), Path.Combine(SettingsFolder, "SettingsWELVIMEX1.XML"))
        For Each name In {"SettingsF4TM.XML", "Users_sh.xml", "Users_dt.xml"}
            File.Copy(Path.Combine(saved, "Passwords", name), Path.Combine(SettingsFolder, name))
        Next
        Dim audit = Path.Combine(Data, "Audit Trails", Date.Now.ToString("M") & " " & Date.Now.ToString("yyyy") & "  Audit Trail_csv.encrypt")
        Directory.CreateDirectory(Path.GetDirectoryName(audit))
        File.Copy(Path.Combine(saved, "Passwords", "Audit Trail_csv.encrypt"), audit)
        Using oven = StandIn("127.0.0.1")
            Dim main = Sue.Start()
            Sue.LogIn("sue", "Oven#2026")
            C(Of TabControl)(main, "MainTab").SelectedIndex = 1
            Dim panel = MainStartup.ControlMain1
            Dim password = ""
            WithDialog(Of DataLoggingConfigurationDialog)(Sub() Choose(panel, "SetupDataLoggingMenuItem"),
                Sub(d)
                    Dim box = C(Of CheckBox)(d, "chkFTPAfterProfile")
                    box.Checked = Not box.Checked
                    If Not box.Checked Then box.Checked = True
                    Dim login = Open(Of FTPLogin)()
                    password = C(Of TextBox)(login, "FTPPasswordTxBx").Text
                    login.Close()
                    C(Of Button)(d, "btnOK").PerformClick()
                End Sub)
            Assert.Equal("Kiln#2026", password)

            WithDialog(Of ChartCustomizationDialog)(Sub() Choose(panel, "GraphSetupMenuItem"), Sub(d) C(Of Button)(d, "btnOK").PerformClick())
            Choose(main, "ExportAuditTrailMenuItem")
            Dim history = Forms(Of AuditTrailHistory)("AuditTrailHistory")
            ChooseFile(Sub() C(Of Button)(history, "LoadAuditBtn").PerformClick(), audit)
            Assert.Equal(2, C(Of DataGridView)(history, "AuditHistoryGridView").Rows.Cast(Of DataGridViewRow).Count(Function(r) CStr(r.Cells("Description").Value) = "Chart Customization Applied"))
            C(Of Button)(history, "ReturnBtn").PerformClick()
        End Using
    End Sub
End Class
