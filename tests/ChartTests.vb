Imports System.Collections
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Profile.Utility.Tests.Person

' The oven the chart and data tests work on, made once a test process as a user makes it: the program started on an
' empty data folder, a WELVIMEX stand-in on 127.0.0.1 (loop 1 a cascade loop reading 151.0, profile 1 "Cure" stored,
' the controller idle), Add New WELVIMEX Online, a supervisor made in Security and logged in.
Friend Module Oven
    Public ReadOnly Sue As New Person()
    Public Controller As ControllerStandIn.ModbusController
    Private Panel As Main1

    Public Function Ready() As Main1
        If Panel IsNot Nothing Then Return Panel
        Dim data = Path.GetDirectoryName(SettingsFolder)
        For Each folder In If(Directory.Exists(data), Directory.GetDirectories(data), {})
            Directory.Delete(folder, True)
        Next
        For Each file In If(Directory.Exists(data), Directory.GetFiles(data), {})
            IO.File.Delete(file)
        Next
        Controller = StandIn("127.0.0.1")
        SetFloat(4180, 151.0F) ' loop 1's cascade sources A and B
        SetFloat(4182, 151.0F)
        For i = 0 To 3
            Controller.Register(1, 16886 + i) = CUShort(AscW("Cure"(i))) ' profile 1's name
        Next
        Controller.Register(1, 16568) = 251 ' profile status Idle
        ' Add New WELVIMEX Online, the address typed once the Communications page's first scan tick has claimed a slot.
        Dim main = Sue.Start()
        Choose(main, "AddWELVIMEXMenuItem")
        Dim setup = Forms(Of Setup)("Setup")
        Pump(8)
        Sue.Typed.Enqueue("127.0.0.1")
        C(Of Button)(setup, "IPaddressBtn").PerformClick()
        C(Of TextBox)(setup, "NameTxtBx").Text = "Oven A"
        C(Of Button)(setup, "ExitButton").PerformClick()
        Pump(1)
        Dim grid = C(Of DataGridView)(main, "DataGridView1")
        ' Until the add keeps the slot on TCP and reads the part number: Edit Communications, Edit Units/Labels.
        If C(Of AxMBAXPLib.AxMbaxp)(main, "AxMbaxp1").Connection <> 0 Then
            grid.CurrentCell = grid.Rows(0).Cells(0)
            C(Of ToolStripMenuItem)(main, "CommsMenuItem").PerformClick()
            Dim comms = Forms(Of Comms)("Comms")
            Sue.Typed.Enqueue("127.0.0.1")
            C(Of Button)(comms, "IPaddressBtn").PerformClick()
            C(Of Button)(comms, "ExitButton").PerformClick()
        End If
        If MainStartup.SetupInfo1.Loop1 <> "YES" Then
            grid.CurrentCell = grid.Rows(0).Cells(0)
            C(Of ToolStripMenuItem)(main, "LabelsMenuItem").PerformClick()
            Assert.True(Person.WaitFor(Function() Open(Of SetupEdit)() IsNot Nothing))
            Dim edit = Open(Of SetupEdit)()
            If C(Of Button)(edit, "LPBtn1").Text <> "YES" Then C(Of Button)(edit, "LPBtn1").PerformClick()
            C(Of Button)(edit, "ExitButton").PerformClick()
            If edit.Visible Then C(Of Button)(edit, "CancelBut").PerformClick()
        End If
        Sue.AddUser("Sue Supervisor", "sue", "Oven#2026", "Supervisor")
        Sue.LogIn("sue", "Oven#2026")
        C(Of TabControl)(main, "MainTab").SelectedTab = MainStartup.WELVIMEX1
        Panel = MainStartup.ControlMain1
        Assert.True(Person.WaitFor(Function() C(Of Label)(Panel, "ZoneValue1").Text.StartsWith("151.0"), 20))
        Return Panel
    End Function

    ' A float as the controller holds it: low word first.
    Public Sub SetFloat(address As Integer, value As Single)
        Dim bytes = BitConverter.GetBytes(value)
        Controller.Register(1, address) = BitConverter.ToUInt16(bytes, 0)
        Controller.Register(1, address + 1) = BitConverter.ToUInt16(bytes, 2)
    End Sub

    ' Clicks what opens a modal dialog and fills the dialog once it shows (the click returns when it closes).
    Public Sub WithDialog(Of T As Form)(click As Action, fill As Action(Of T), Optional typeName As String = Nothing)
        Dim filled = False
        Dim watch As New Timer With {.Interval = 50}
        AddHandler watch.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) typeName Is Nothing OrElse x.GetType().Name = typeName)
                                   If filled OrElse f Is Nothing OrElse Not f.Visible Then Return
                                   filled = True
                                   fill(f)
                               End Sub
        watch.Start()
        click()
        Assert.True(Person.WaitFor(Function() filled))
        watch.Dispose()
        Pump(0.5)
    End Sub

    ' Types a file name into the program's open or save dialog that the click shows and presses its button.
    Public Sub ChooseFile(click As Action, file As String)
        WithDialog(Of Form)(click,
            Sub(form)
                Dim dialog = form.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
                Dim field = Function(n As String) GetType(FileDialog).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)
                CType(field("fileNameComboBox"), ComboBox).Text = file
                CType(field("openSaveButton"), Button).PerformClick()
            End Sub, "DialogForm")
    End Sub

    ' The values the live chart draws for a series, by the name it shows.
    Public Function Plotted(panel As Main1, name As String) As List(Of Double)
        panel.ChartManager.ForceUpdateChart()
        Dim chart = CType(panel.ChartManager.ChartViewer.Chart, ChartDirector.XYChart)
        For i = 0 To chart.getLayerCount() - 1
            Dim ds = chart.getLayerByZ(i).getDataSet(0)
            If ds.getDataName() = name Then Return Enumerable.Range(0, Integer.MaxValue).Select(Function(j) ds.getValue(j)).TakeWhile(Function(v) v <> ChartDirector.Chart.NoValue).ToList()
        Next
        Return New List(Of Double)
    End Function
End Module

Public Class ChartTests
    ' Graph Setup lists the controller's loops; Show All plots them, and the trend draws the polled cascade loop.
    ' Zoom halves the view, Pause freezes it with its label (Resume gives Trending back), one click in annotate mode
    ' asks once and adds one note, Record keeps the points in a trend session, Save Graph As PDF writes the file.
    <Fact>
    Public Sub LiveTrendPlotsThePolledLoopAndIsZoomedPausedAnnotatedRecordedAndSaved()
        Dim panel = Ready()
        WithDialog(Of ChartCustomizationDialog)(Sub() Choose(panel, "GraphSetupMenuItem"),
            Sub(d)
                Dim names = C(Of DataGridView)(d, "dgvParameters").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colInternalName").Value)).ToList()
                Assert.Contains("Zone 1", names)
                Assert.Contains("PID 1 Heat PWR", names)
                C(Of Button)(d, "btnShowAll").PerformClick()
                C(Of Button)(d, "btnOK").PerformClick()
            End Sub)
        Assert.True(Person.WaitFor(Function() Plotted(panel, "Inner Loop 1").Count >= 10, 60))
        Assert.All(Plotted(panel, "Inner Loop 1"), Sub(v) Assert.Equal(151.0, v))
        SetFloat(4182, 160.0F)
        Assert.True(Person.WaitFor(Function() Plotted(panel, "Inner Loop 1").Last() = 160.0, 15))

        C(Of Button)(panel, "ZoomInButton").PerformClick()
        Assert.Equal(0.5, panel.ChartManager.ChartViewer.ViewPortWidth)
        C(Of Button)(panel, "ZoomOutButton").PerformClick()
        C(Of Button)(panel, "StopTrendButton").PerformClick()
        Assert.Equal("PAUSED (Still Logging)", C(Of Label)(panel, "GraphStatLbl").Text)
        Assert.True(panel.ChartManager.DisplayPaused)
        C(Of Button)(panel, "ResumeButton").PerformClick()
        Assert.Equal("Trending", C(Of Label)(panel, "GraphStatLbl").Text)
        Assert.False(panel.ChartManager.DisplayPaused)

        C(Of Button)(panel, "AnnotateButton").PerformClick()
        Dim viewer = panel.ChartManager.ChartViewer
        Dim area = CType(viewer.Chart, ChartDirector.XYChart).getPlotArea()
        Dim onControl = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        GetType(Control).GetMethod("OnMouseMove", onControl).Invoke(viewer, {New MouseEventArgs(MouseButtons.None, 0, area.getLeftX() + 40, area.getTopY() + 40, 0)})
        Dim prompts = 0
        Dim answer As New Timer With {.Interval = 50}
        AddHandler answer.Tick, Sub()
                                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Text = "Add Annotation" AndAlso x.Visible).ToList()
                                        prompts += 1
                                        f.Controls.OfType(Of TextBox)().First().Text = "Door opened"
                                        f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                    Next
                                End Sub
        answer.Start()
        GetType(Control).GetMethod("OnClick", onControl).Invoke(viewer, {EventArgs.Empty})
        answer.Dispose()
        Assert.Equal(1, prompts)
        Assert.Single(panel.ChartManager.GetAnnotationIds())
        C(Of Button)(panel, "AnnotateButton").PerformClick()

        ' Chart points are kept while a data logging session runs (Setup Data Logging > Enable Data Logging).
        WithDialog(Of DataLoggingConfigurationDialog)(Sub() Choose(panel, "SetupDataLoggingMenuItem"),
            Sub(d)
                C(Of CheckBox)(d, "chkLogOnPowerOn").Checked = True
                C(Of Button)(d, "btnOK").PerformClick()
            End Sub)
        C(Of Button)(panel, "RecordingBtn").PerformClick()
        Dim session = panel.ActiveTrendSessionId
        Pump(14)
        WithDialog(Of TrendSaveDialog)(Sub() C(Of Button)(panel, "StopRecordBtn").PerformClick(),
            Sub(d)
                d.Controls.OfType(Of TextBox)().First().Text = "Cure run"
                d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
            End Sub)
        Dim db As New DatabaseManager(Path.Combine(Path.GetDirectoryName(SettingsFolder), "ProcessData.db"))
        Assert.Equal("Cure run", db.GetTrendName(session))
        Assert.True(db.GetSessionDataPointCount(session) > 0)

        Dim pdf = Path.Combine(Path.GetTempPath(), "live.pdf")
        File.Delete(pdf)
        ChooseFile(Sub() Choose(panel, "GraphPDFMenuItem"), pdf)
        Assert.StartsWith("%PDF", File.ReadAllText(pdf))
    End Sub

    Private Shared Function Field(o As Object, name As String) As Object
        Return o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(o)
    End Function

    Private Shared Function Invoke(o As Object, name As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Function

    ' Answers Yes to the message boxes with these captions that the code under test opens, so that
    ' the test does not wait on them; other tests' message boxes are left alone.
    Private Shared Function CloseMessageBox(ParamArray captions As String()) As Timer
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) (x.GetType().Name = "MessageBoxForm" OrElse TypeOf x Is TrendSaveDialog) AndAlso captions.Contains(x.Text)).ToList()
                                   f.DialogResult = DialogResult.Yes
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' Types this file name into the save dialog that the code under test opens and saves.
    Private Shared Function SaveAs(file As String) As Timer
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Text = "Save As" OrElse x.Text = "Save Chart As PDF").ToList()
                                   f.Controls.OfType(Of ComboBox)().Single(Function(c) c.GetType() Is GetType(ComboBox) AndAlso Not c.Text.Contains("(*.")).Text = file
                                   f.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Save").PerformClick()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function NewDatabase(sessions As Integer, trend As Boolean) As String
        Dim db = Path.Combine(Path.GetTempPath(), "charts" & Guid.NewGuid().ToString("N") & ".db")
        Dim dm As New DatabaseManager(db)
        For s = 0 To sessions - 1
            Dim sid = If(trend, dm.CreateTrendSession(1, "Oven", "Run " & s), dm.CreateSession("Run " & s, "Oven", 1, 1))
            Dim points As New List(Of LoggedDataPoint)
            For i = 0 To 9
                Dim p As New LoggedDataPoint With {.SessionId = sid, .Timestamp = Date.Now.AddMinutes(i - 10).AddHours(-s), .FrequencyType = "Chart"}
                p.Parameters("Zone 1") = (100 + i + 5 * s).ToString()
                points.Add(p)
            Next
            dm.LogDataPoints(points)
            dm.SaveSessionParameterConfig(sid, New List(Of SessionParameterConfigItem) From {
                New SessionParameterConfigItem With {.ParameterId = dm.GetParameterId("Zone 1").Value, .DisplayName = "Zone 1", .IsEnabledChart = True, .IsEnabledDataLog = True}})
            If trend Then dm.FinalizeTrendSession(sid)
        Next
        Return db
    End Function

    Private Shared Function NewChartManager() As RealTimeChartManager
        Dim host As New Form With {.Size = New Size(1200, 800)}
        Dim m As New RealTimeChartManager(host, New Point(0, 0), New Size(1000, 500), New Point(0, 510), New Size(1000, 80))
        m.RegisterSeries("Zone 1", &HFF0000, 0, "")
        m.SetSeriesEnabled("Zone 1", True)
        Return m
    End Function

    <Fact>
    Public Sub HistoricalViewerListsSessionsExportsPdfAndCsvAndFillsTheLiveChart()
        Dim db = NewDatabase(1, False)
        Dim pdf = Path.ChangeExtension(db, ".pdf")
        Using closer = CloseMessageBox("Export Complete", "CSV Import Complete", "Confirm Load into Live Chart", "Load Complete"), saver = SaveAs(pdf),
              f As New HistoricalViewerForm(db)
            f.Show()
            Dim sessions = CType(Field(f, "_lstSessions"), ListBox)
            Assert.Equal(2, sessions.Items.Count)
            sessions.SelectedIndex = 1
            CType(Field(f, "_btnLoadData"), Button).PerformClick()
            Assert.NotNull(CType(Field(f, "_WinChartViewer1"), ChartDirector.WinChartViewer).Chart)
            CType(Field(f, "_btnExportPDF"), Button).PerformClick()
            Assert.StartsWith("%PDF", File.ReadAllText(pdf))
            Dim csv = Path.ChangeExtension(db, ".csv")
            Invoke(f, "ExportToCustomCSV", csv)
            Invoke(f, "ImportCsvFile", csv)
            Dim data = CType(Field(f, "currentData"), IDictionary)
            Assert.Equal(10, CType(data("Zone 1"), ICollection).Count)

            Dim live = NewChartManager()
            f.SetLiveChartManager(live)
            CType(Field(f, "_btnLoadIntoLiveChart"), Button).PerformClick()
            live.ForceUpdateChart()
            Dim ds = CType(live.ChartViewer.Chart, ChartDirector.XYChart).getLayerByZ(0).getDataSet(0)
            Assert.Equal({100.0, 109.0}, {ds.getValue(0), ds.getValue(9)})
        End Using
    End Sub

    <Fact>
    Public Sub TrendComparisonOverlaysTheSelectedSessionsAndExportsPngAndPdf()
        Dim db = NewDatabase(2, True)
        Dim ids As New List(Of Integer) From {1, 2}
        Dim png = Path.ChangeExtension(db, ".png"), pdf = Path.ChangeExtension(db, ".pdf")
        Using closer = CloseMessageBox("Export Complete"), f As New TrendComparisonForm(db, ids)
            f.Show()
            CType(Field(f, "_btnLoadData"), Button).PerformClick()
            CType(Field(f, "_btnDrawChart"), Button).PerformClick()
            Dim c = CType(CType(Field(f, "_chartViewer"), ChartDirector.WinChartViewer).Chart, ChartDirector.XYChart)
            Assert.Equal(2, c.getLayerCount())
            For Each target In {png, pdf}
                Using saver = SaveAs(target)
                    CType(Field(f, If(target = png, "_btnExportPNG", "_btnExportPDF")), Button).PerformClick()
                End Using
            Next
            Using written = Image.FromFile(png)
                Assert.Equal(c.getWidth(), written.Width)
            End Using
            Assert.StartsWith("%PDF", File.ReadAllText(pdf))
        End Using
    End Sub

    <Fact>
    Public Sub QAReportIsSignedAndSavedAsPdfWithTheSessionChartAndStatistics()
        Dim db = NewDatabase(1, True)
        Dim folder = Path.Combine(Path.GetTempPath(), "qa" & Guid.NewGuid().ToString("N"))
        MainStartup.UserTable = New Data.DataTable("Users")
        For Each column In {"FullName", "UserName", "Password", "Role", "CreateTime", "Pin"}
            MainStartup.UserTable.Columns.Add(column)
        Next
        MainStartup.UserTable.Rows.Add("QA Lead", User.Encrypt("qa1"), User.Encrypt("pw"), User.Encrypt("Admin"), "", User.Encrypt(""))
        MainStartup.Menus.DigitalSigCkBx = True
        Using main As New Main1() With {.ReportFlag = True}, f As New QAReportForm(), closer = CloseMessageBox("Signature Added"), errors = CloseMessageBox("Error"),
              sign As New Timer With {.Interval = 50}
            AddHandler sign.Tick, Sub()
                                      Dim d = Application.OpenForms.OfType(Of ElectronicSignature)().FirstOrDefault()
                                      If d Is Nothing OrElse Not d.Visible Then Return
                                      d.Controls.Find("UserNameTxBx", True)(0).Text = "qa1"
                                      d.Controls.Find("PasswordTxBx", True)(0).Text = "pw"
                                      CType(d.Controls.Find("SignBtn", True)(0), Button).PerformClick()
                                  End Sub
            sign.Start()
            f.Initialize(main, New SetupInfo(), New ReportMgr With {.ReportCkBx = True, .PDFReportFolder = folder}, New DataLogSettings(), db)
            f.Show()
            Application.DoEvents()
            CType(Field(f, "_DigitalSigBtn"), Button).PerformClick()
            Assert.Contains("User: qa1", CType(Field(f, "_DigitalSigTxBx"), RichTextBox).Text)
            CType(Field(f, "_PDFBtn"), Button).PerformClick()
            ' The cover, the session's trend chart and its statistics table.
            Assert.Contains("/Count 3", File.ReadAllText(Directory.GetFiles(folder, "QA_Report_*.pdf").Single()))
        End Using
    End Sub

    <Fact>
    Public Sub CircularBufferKeepsNewestValuesOldestFirst()
        Dim buffer As New CircularBuffer(3)
        For Each v In {1.0, 2.0, 3.0, 4.0, 5.0}
            buffer.Add(v)
        Next
        Assert.Equal(New Double() {3.0, 4.0, 5.0}, buffer.ToArray())
        buffer.Capacity = 2
        Assert.Equal(New Double() {4.0, 5.0}, buffer.ToArray())
    End Sub
End Class
