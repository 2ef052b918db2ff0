Imports System.Collections
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

Public Class ChartTests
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
    Public Sub LiveTrendBuffersPlotsAndZooms()
        Dim m = NewChartManager()
        For i = 1 To 20
            m.AddDataPoint("Zone 1", 20 + i)
            m.IncrementDataPointIndex()
        Next
        m.ForceUpdateChart()
        Dim c = CType(m.ChartViewer.Chart, ChartDirector.XYChart)
        Dim ds = c.getLayerByZ(0).getDataSet(0)
        Assert.Equal(21.0, ds.getValue(0))
        Assert.Equal(40.0, ds.getValue(19))

        m.ZoomIn()
        Assert.Equal(0.5, m.ChartViewer.ViewPortWidth)
        Assert.NotSame(c, m.ChartViewer.Chart)

        m.IsFrozen = True
        m.AddDataPoint("Zone 1", 99)
        m.IncrementDataPointIndex()
        Assert.Equal(20, m.DataPointIndex)
    End Sub

    <Fact>
    Public Sub CustomizedAppearanceIsDrawnAndSavedWithTheSetup()
        Dim m = NewChartManager()
        m.AddDataPoint("Zone 1", 50) : m.IncrementDataPointIndex()
        Dim s = m.GetAppearanceSettings()
        s.ChartTitle = "Oven 3"
        s.BackgroundColor = Color.FromArgb(10, 20, 30)
        s.LeftAutoScale = False : s.LeftAxisMin = 0 : s.LeftAxisMax = 200
        m.ApplyAppearanceSettings(s)
        m.ForceUpdateChart()
        Assert.Equal(200.0, CType(m.ChartViewer.Chart, ChartDirector.XYChart).yAxis().getMaxValue())

        Dim setup As New SetupInfo()
        s.SaveToSetupInfo(setup)
        Dim saved = ChartAppearanceSettings.FromSetupInfo(setup)
        Assert.Equal("Oven 3", saved.ChartTitle)
        Assert.Equal(Color.FromArgb(10, 20, 30).ToArgb(), saved.BackgroundColor.ToArgb())
        Assert.Equal(200.0, saved.LeftAxisMax)
    End Sub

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

    ' Job 1 from the program's start: the panel of a configured controller polls the stand-in, and the
    ' chart feed its load starts (the logging service's chart timer) plots the polled zone 1 value.
    <Fact>
    Public Sub StartedPanelPlotsThePolledZoneOnItsLiveTrend()
        Dim data = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView")
        Dim settingsFile = Path.Combine(data, "Settings", "SettingsWELVIMEX7.XML")
        Directory.CreateDirectory(Path.GetDirectoryName(settingsFile))
        Dim info As New SetupInfo With {.WelvimexName = "Oven 7", .IPAddress = "127.0.0.87", .SaveFlag = GlobalVariables.Version, .WelvimexNumber = 7, .WELVIMEXRowNumber = 6, .NetworkAddr = 1, .ComPortNumber = 7, .WELVIMEXConfig = "6", .Loop1 = "YES", .CascadeUsed1 = True, .ZoneButton1 = "YES", .PenCkBx1 = True}
        info.ComPortArray(0) = 7
        Assert.True(File1.SaveXML(settingsFile, info, GetType(SetupInfo)))
        Dim forms = GetType(MainStartup).Assembly.GetType("Profile.Utility.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim window = CType(forms.GetType().GetProperty("MainStartup").GetValue(forms), MainStartup)
        Dim fileMenu = CType(Field(window, "_FileMenuItem"), ToolStripMenuItem)
        ' The start takes the test runner's arguments as a controller command and refuses them; the
        ' greyed File menu keeps the main window open meanwhile.
        Using controller As New ControllerStandIn.ModbusController("127.0.0.87", 502), closer As New Timer With {.Interval = 50}
            AddHandler closer.Tick, Sub()
                                        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                            fileMenu.Enabled = False
                                            f.DialogResult = DialogResult.OK
                                        Next
                                    End Sub
            closer.Start()
            Dim pv = BitConverter.GetBytes(151.0F)
            controller.Register(1, 4180) = BitConverter.ToUInt16(pv, 0) ' loop 1's cascade source A
            controller.Register(1, 4181) = BitConverter.ToUInt16(pv, 2)
            controller.Start()
            window.Show()
            Pump(3)
            fileMenu.Enabled = True
            Populate.GridView()
            window.MainTab.SelectedTab = MainStartup.WELVIMEX7
            Pump(6)
            Dim panel = MainStartup.ControlMain7
            Dim c = CType(panel.ChartManager.ChartViewer.Chart, ChartDirector.XYChart)
            Dim ds = c.getLayerByZ(0).getDataSet(0)
            Assert.Equal(151.0, ds.getValue(0))
            ' Records a trend session from the panel's button, keeps it under its name, then saves the chart as PDF.
            CType(Field(panel, "_RecordingBtn"), Button).PerformClick()
            Dim sid = CInt(Field(panel, "_currentTrendSessionId"))
            Pump(4)
            Dim pdf = Path.Combine(Path.GetTempPath(), "live" & Guid.NewGuid().ToString("N") & ".pdf")
            Using keeper = CloseMessageBox("Save Trend Session?", "Export PDF"), saver = SaveAs(pdf)
                CType(Field(panel, "_StopRecordBtn"), Button).PerformClick()
                CType(Field(panel, "_GraphPDFMenuItem"), ToolStripMenuItem).PerformClick()
            End Using
            Dim db As New DatabaseManager(Path.Combine(data, "ProcessData.db"))
            Assert.NotEmpty(db.GetTrendName(sid))
            Assert.True(New FileInfo(pdf).Length > 0)
            File.Delete(pdf)
            For Each name In {"ArrayTimer", "DataTimer", "ChartTimer", "AlarmTimer"}
                CType(Field(panel, "_" & name), Timer).Enabled = False
            Next
            KillComs.Now()
            window.Hide()
        End Using
        File.Delete(settingsFile)
    End Sub

    Private Shared Sub Pump(seconds As Double)
        Dim until = Date.Now.AddSeconds(seconds)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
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
