Imports System.IO
Imports System.Windows.Forms
Imports Profile.Utility.Tests.Person

' The oven the chart and data tests work on, made once a test process as a user makes it: the program started on an
' empty data folder, a WELVIMEX stand-in on 127.0.0.1 (loop 1 a cascade loop reading 151.0, profile 1 "Cure" stored,
' the controller idle), Add New WELVIMEX Online, a supervisor made in Security, the panel shown, the supervisor logged in.
Friend Module Oven
    Public ReadOnly Sue As New Person()
    Public Controller As ControllerStandIn.ModbusController
    Public ReadOnly Data As String = Path.GetDirectoryName(SettingsFolder)
    Private Panel As Main1

    Public Function Ready() As Main1
        If Panel IsNot Nothing Then Return Panel
        For Each folder In If(Directory.Exists(Data), Directory.GetDirectories(Data), {})
            Directory.Delete(folder, True)
        Next
        For Each file In If(Directory.Exists(Data), Directory.GetFiles(Data), {})
            IO.File.Delete(file)
        Next
        Controller = StandIn("127.0.0.1")
        SetFloat(4180, 151.0F) ' loop 1's cascade sources A and B
        SetFloat(4182, 151.0F)
        For i = 0 To 3
            Controller.Register(1, 16886 + i) = CUShort(AscW("Cure"(i))) ' profile 1's name
        Next
        Controller.Register(1, 16568) = 251 ' profile status Idle
        Dim main = Sue.Start()
        Sue.AddWelvimex("127.0.0.1", "Oven A")
        Sue.AddUser("Sue Supervisor", "sue", "Oven#2026", "Supervisor")
        ' The panel is shown once before anyone logs in, as the start shows each panel (its first load sets the
        ' logged-out menus).
        Dim tabs = C(Of TabControl)(main, "MainTab")
        tabs.SelectedIndex = 1
        Pump(4)
        tabs.SelectedIndex = 0
        Sue.LogIn("sue", "Oven#2026")
        tabs.SelectedIndex = 1
        Panel = MainStartup.ControlMain1
        Assert.True(Person.WaitFor(Function() C(Of Label)(Panel, "ZoneValue1").Text.StartsWith("151.0"), 20), C(Of Label)(Panel, "ZoneValue1").Text & " " & MainStartup.SetupInfo1.IPAddress & " " & MainStartup.SetupInfo1.WELVIMEXConfig & " " & C(Of AxMBAXPLib.AxMbaxp)(main, "AxMbaxp1").Connection & " " & C(Of ToolStripStatusLabel)(main, "UserLoginLbl").Text)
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
        ' A failed assertion in the fill closes the dialog and fails the test once the click returns (in the timer's
        ' tick the program's own thread exception handler would take it).
        Dim failure As Exception = Nothing
        Dim watch As New Timer With {.Interval = 50}
        AddHandler watch.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) typeName Is Nothing OrElse x.GetType().Name = typeName)
                                   If filled OrElse f Is Nothing OrElse Not f.Visible Then Return
                                   filled = True
                                   Try
                                       fill(f)
                                   Catch ex As Exception
                                       failure = ex
                                       f.Close()
                                   End Try
                               End Sub
        watch.Start()
        click()
        Assert.True(Person.WaitFor(Function() filled), GetType(T).Name & " did not show")
        watch.Dispose()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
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

    ' A tab of a dialog brought to the front, as a user clicks it before using what is on it.
    Public Sub ShowTab(form As Form, page As String)
        Dim tab = C(Of TabPage)(form, page)
        CType(tab.Parent, TabControl).SelectedTab = tab
        Application.DoEvents()
    End Sub

    ' Setup Data Logging: every parameter logged every 2 s from now (Enable Data Logging), the files encrypted or not.
    Public Sub LogEverything(panel As Main1, Optional encrypt As Boolean = False)
        WithDialog(Of DataLoggingConfigurationDialog)(Sub() Choose(panel, "SetupDataLoggingMenuItem"),
            Sub(d)
                C(Of Button)(d, "btnSelectAll").PerformClick()
                ShowTab(d, "tabFileSettings")
                C(Of NumericUpDown)(d, "nudInterval").Value = 2
                C(Of CheckBox)(d, "chkEncrypt").Checked = encrypt
                ShowTab(d, "tabSession")
                C(Of CheckBox)(d, "chkLogOnPowerOn").Checked = True
                C(Of Button)(d, "btnOK").PerformClick()
            End Sub)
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

    ' Record on the panel, the chart ticks until points are kept, Stop Record saving the trend under the name; its session id.
    Public Function RecordTrend(panel As Main1, name As String) As Integer
        C(Of Button)(panel, "RecordingBtn").PerformClick()
        Dim session = panel.ActiveTrendSessionId
        ' The points reach the database three chart ticks at a time (4 s a tick).
        Dim db As New DatabaseManager(Path.Combine(Data, "ProcessData.db"))
        Assert.True(Person.WaitFor(Function() db.GetSessionDataPointCount(session) > 0, 30), "recorded " & session)
        WithDialog(Of TrendSaveDialog)(Sub() C(Of Button)(panel, "StopRecordBtn").PerformClick(),
            Sub(d)
                d.Controls.OfType(Of TextBox)().First().Text = name
                d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
            End Sub)
        Return session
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
                ShowTab(d, "tabParameters")
                Dim names = C(Of DataGridView)(d, "dgvParameters").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colInternalName").Value)).ToList()
                Assert.Contains("Zone 1", names)
                Assert.Contains("PID 1 Heat PWR", names)
                C(Of Button)(d, "btnShowAll").PerformClick()
                C(Of Button)(d, "btnOK").PerformClick()
            End Sub)
        Assert.True(Person.WaitFor(Function() Plotted(panel, "PV 1 Inner").Count >= 3, 30), "plotted")
        Assert.All(Plotted(panel, "PV 1 Inner"), Sub(v) Assert.Equal(151.0, v))
        SetFloat(4182, 160.0F)
        Assert.True(Person.WaitFor(Function() Plotted(panel, "PV 1 Inner").Last() = 160.0, 15), "160")
        Assert.Equal(151.0, Plotted(panel, "PV 1 Outer").Last())
        ' The overview draws each line, begun after the trend's first ticks, up to the newest tick as the chart does.
        Dim newest = ChartDirector.Chart.CTime(panel.ChartManager.GetTimestampAtIndex(panel.ChartManager.DataPointIndex - 1))
        Dim overview = CType(panel.ChartManager.ViewPortControl.Chart, ChartDirector.XYChart)
        Assert.All(Enumerable.Range(0, overview.getLayerCount()), Sub(i) Assert.True(overview.getLayerByZ(i).getXIndexOf(newest) >= 0, "overview line " & i))
        SetFloat(4182, 151.0F)

        C(Of Button)(panel, "ZoomInButton").PerformClick()
        Assert.Equal(0.5, panel.ChartManager.ChartViewer.ViewPortWidth)
        C(Of Button)(panel, "ZoomOutButton").PerformClick()
        C(Of Button)(panel, "StopTrendButton").PerformClick()
        Assert.Equal("PAUSED (Still Logging)", C(Of Label)(panel, "GraphStatLbl").Text)
        Assert.True(panel.ChartManager.DisplayPaused)
        C(Of Button)(panel, "ResumeButton").PerformClick()
        Assert.Equal("Trending", C(Of Label)(panel, "GraphStatLbl").Text)
        Assert.False(panel.ChartManager.DisplayPaused)

        ' Annotating takes ten points on the trend.
        Assert.True(Person.WaitFor(Function() panel.ChartManager.DataPointIndex >= 10, 60), "points " & panel.ChartManager.DataPointIndex)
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
        Assert.True(prompts = 1, prompts & " " & GetType(Main1).GetField("_annotationMode", onControl).GetValue(panel) & " " & viewer.ChartMouseX & " " & area.getLeftX())
        Assert.Single(panel.ChartManager.GetAnnotationIds())
        C(Of Button)(panel, "AnnotateButton").PerformClick()

        ' Chart points are kept while a data logging session runs.
        LogEverything(panel)
        Dim session = RecordTrend(panel, "Cure run")
        Dim db As New DatabaseManager(Path.Combine(Data, "ProcessData.db"))
        Assert.Equal("Cure run", db.GetTrendName(session))
        Assert.True(db.GetSessionDataPointCount(session) > 0, "recorded " & session)

        Dim pdf = Path.Combine(Path.GetTempPath(), "live.pdf")
        File.Delete(pdf)
        ChooseFile(Sub() Choose(panel, "GraphPDFMenuItem"), pdf)
        Assert.StartsWith("%PDF", File.ReadAllText(pdf))
    End Sub

    ' Graph Setup's appearance (the chart title, the Vivid pens, the grid off) is applied to the trend and kept in the
    ' controller's settings file, which the panel reads at the next start: the black title as black (not the swatch
    ' the dialog's theme pass repainted), each pen in its own slot (PID 1 Current SP where the start reads it, Zone 1
    ' not overwritten by the second band); the chart's ticks keep the grid off; Graph Setup opened again shows them.
    <Fact>
    Public Sub ChartCustomizationIsKeptWithTheController()
        Dim panel = Ready()
        WithDialog(Of ChartCustomizationDialog)(Sub() Choose(panel, "GraphSetupMenuItem"),
            Sub(d)
                C(Of TextBox)(d, "txtChartTitle").Text = "Cure Oven Trend"
                C(Of CheckBox)(d, "chkShowGrid").Checked = False
                ShowTab(d, "tabParameters")
                C(Of TabPage)(d, "tabParameters").Controls.OfType(Of GroupBox).SelectMany(Function(g) g.Controls.OfType(Of Button)).First(Function(x) x.Text = "Vivid").PerformClick()
                C(Of Button)(d, "btnOK").PerformClick()
            End Sub)
        Dim saved = File.ReadAllText(Path.Combine(SettingsFolder, "SettingsWELVIMEX1.XML"))
        Assert.Contains("Cure Oven Trend", saved)
        Assert.Contains(">#F06595</Color25>", saved)
        Assert.Contains(">#FF6B6B</Color1>", saved)
        Assert.Contains(">Black</ChartTitleColor>", saved)
        Pump(9)
        Assert.False(panel.ChartManager.ShowGrid)
        Dim shown = ""
        WithDialog(Of ChartCustomizationDialog)(Sub() Choose(panel, "GraphSetupMenuItem"),
            Sub(d)
                shown = String.Join(" ", C(Of TextBox)(d, "txtChartTitle").Text, C(Of CheckBox)(d, "chkShowGrid").Checked, C(Of Button)(d, "btnChartTitleColor").BackColor.ToArgb().ToString("X8"),
                    CInt(C(Of DataGridView)(d, "dgvParameters").Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("colInternalName").Value) = "PID 1 Current SP").Tag).ToString("X6"))
                C(Of Button)(d, "btnCancel").PerformClick()
            End Sub)
        Assert.Equal("Cure Oven Trend False FF000000 F06595", shown)
    End Sub

    ' Historical Data Viewer over the readings logged: the session is listed and loaded (DataLog readings), exported
    ' as CSV in the data log format and as PDF, and the exported CSV imported back.
    <Fact>
    Public Sub HistoricalViewerLoadsExportsAndImportsTheLoggedReadings()
        Dim panel = Ready()
        If Not panel.IsDataLoggingActive() Then LogEverything(panel)
        Pump(6)
        Choose(panel, "HistoricalDataViewerMenuItem")
        Dim viewer = Open(Of HistoricalViewerForm)()
        C(Of ComboBox)(viewer, "cboFrequency").SelectedItem = "DataLog"
        Dim sessions = C(Of ListBox)(viewer, "lstSessions")
        Assert.Contains(sessions.Items.Cast(Of Object), Function(s) s.ToString().Contains("Oven A"))
        sessions.SelectedIndex = 0
        Assert.Contains("PV 1 Inner", C(Of CheckedListBox)(viewer, "chkListSeries").CheckedItems.Cast(Of Object).Select(Function(s) s.ToString()))
        C(Of Button)(viewer, "btnLoadData").PerformClick()
        Assert.True(CType(C(Of ChartDirector.WinChartViewer)(viewer, "WinChartViewer1").Chart, ChartDirector.XYChart).getLayerCount() > 0)

        Dim csv = Path.Combine(Path.GetTempPath(), "history.csv"), pdf = Path.Combine(Path.GetTempPath(), "history.pdf")
        File.Delete(csv)
        File.Delete(pdf)
        ChooseFile(Sub() C(Of Button)(viewer, "btnExport").PerformClick(), csv)
        Dim lines = File.ReadAllLines(csv)
        Assert.Contains(lines, Function(l) l.Contains("PV 1 Inner"))
        Assert.Contains(lines, Function(l) l.Contains("151"))
        ChooseFile(Sub() C(Of Button)(viewer, "btnExportPDF").PerformClick(), pdf)
        Assert.StartsWith("%PDF", File.ReadAllText(pdf))
        Dim said = Sue.Said.Count
        ChooseFile(Sub() C(Of Button)(viewer, "ImportBtn").PerformClick(), csv)
        Assert.DoesNotContain(Sue.Said.Skip(said), Function(m) m.Contains("Import Error") OrElse m.Contains("Error importing"))
        Assert.True(CType(C(Of ChartDirector.WinChartViewer)(viewer, "WinChartViewer1").Chart, ChartDirector.XYChart).getLayerCount() > 0)
        viewer.Close()
    End Sub

    ' Two recorded trends compared: Trend Runs Only lists them, Compare Trends overlays both and exports PNG and PDF.
    <Fact>
    Public Sub TrendComparisonOverlaysTwoRecordedTrendsAndExportsPngAndPdf()
        Dim panel = Ready()
        If Not panel.IsDataLoggingActive() Then LogEverything(panel)
        RecordTrend(panel, "First cure")
        RecordTrend(panel, "Second cure")
        Choose(panel, "HistoricalDataViewerMenuItem")
        Dim viewer = Open(Of HistoricalViewerForm)()
        C(Of CheckBox)(viewer, "chkTrendRunsOnly").Checked = True
        Dim sessions = C(Of ListBox)(viewer, "lstSessions")
        For i = 0 To sessions.Items.Count - 1
            If sessions.Items(i).ToString().Contains(" cure") Then sessions.SetSelected(i, True)
        Next
        Dim png = Path.Combine(Path.GetTempPath(), "compare.png"), pdf = Path.Combine(Path.GetTempPath(), "compare.pdf")
        File.Delete(png)
        File.Delete(pdf)
        WithDialog(Of TrendComparisonForm)(Sub() C(Of Button)(viewer, "btnCompareTrends").PerformClick(),
            Sub(f)
                C(Of Button)(f, "btnSelectLast2").PerformClick()
                C(Of Button)(f, "btnLoadData").PerformClick()
                C(Of Button)(f, "btnDrawChart").PerformClick()
                Dim chart = CType(C(Of ChartDirector.WinChartViewer)(f, "chartViewer").Chart, ChartDirector.XYChart)
                Assert.True(chart.getLayerCount() >= 2)
                ChooseFile(Sub() C(Of Button)(f, "btnExportPNG").PerformClick(), png)
                ChooseFile(Sub() C(Of Button)(f, "btnExportPDF").PerformClick(), pdf)
                ' DataLog Sessions shown, so the drawn trends leave the list, then a legend entry clicked: no error.
                C(Of ComboBox)(f, "cboSessionType").SelectedIndex = 1
                Dim said = Sue.Said.Count
                Dim entry = C(Of FlowLayoutPanel)(f, "pnlLegend").Controls.OfType(Of Label)().First()
                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(entry, {EventArgs.Empty})
                Assert.Empty(Sue.Said.Skip(said))
                f.Close()
            End Sub)
        Assert.True(File.Exists(png), String.Join("|", Sue.Said))
        Using written = Drawing.Image.FromFile(png)
            Assert.True(written.Width > 0)
        End Using
        Assert.StartsWith("%PDF", File.ReadAllText(pdf))
        viewer.Close()
    End Sub

    ' QA Reports: Configure Report names the notes field; View Report takes the notes, is signed through the
    ' Electronic Signature dialog (digital signatures on in Security) and saved as a PDF holding both.
    <Fact>
    Public Sub QAReportIsFilledSignedAndSavedAsPdf()
        Dim panel = Ready()
        Choose(Sue.Start(), "SecurityMenuItem")
        Dim security = Forms(Of Security1)("Security1")
        C(Of CheckBox)(security, "DigitalSigCkBx").Checked = True
        C(Of Button)(security, "ReturnBtn").PerformClick()
        WithDialog(Of ReportEditorForm)(Sub() Choose(panel, "ConfigureReportMenuItem"),
            Sub(f)
                Dim general = C(Of DataGridView)(f, "dgvGeneralInfo")
                general.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("FieldNum").Value) = "17").Cells("LabelText").Value = "QA Notes"
                C(Of Button)(f, "btnSave").PerformClick()
            End Sub)
        Dim pdf = Path.Combine(Path.GetTempPath(), "qa.pdf")
        File.Delete(pdf)
        WithDialog(Of QAReportForm)(Sub() Choose(panel, "ViewReportMenuItem"),
            Sub(f)
                C(Of RichTextBox)(f, "UserNotes2TxBX").Text = "Load checked by Sue"
                WithDialog(Of ElectronicSignature)(Sub() C(Of Button)(f, "DigitalSigBtn").PerformClick(),
                    Sub(d)
                        C(Of TextBox)(d, "UserNameTxBx").Text = "sue"
                        C(Of TextBox)(d, "PasswordTxBx").Text = "Oven#2026"
                        C(Of RadioButton)(d, "AcceptRBtn").Checked = True
                        C(Of Button)(d, "SignBtn").PerformClick()
                    End Sub)
                Assert.Contains("User: sue", C(Of RichTextBox)(f, "DigitalSigTxBx").Text)
                ChooseFile(Sub() C(Of Button)(f, "PDFBtn").PerformClick(), pdf)
                If f.Visible Then f.Close()
            End Sub)
        Dim written = File.ReadAllText(pdf)
        Assert.Contains("Load checked by Sue", written)
        Assert.Contains("User: sue", written)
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
