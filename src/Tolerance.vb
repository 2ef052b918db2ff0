Imports System.IO
''' <summary>
''' Lets an operator set how often reports auto-save, which signal triggers tolerance monitoring,
''' and the high and low band limits for two control loops, then writes these to XML. On Load,
''' SelectForm.Used supplies the shared setup objects. The form copies their values into the
''' controls and only then sets IsLoading, which lets the change handlers start refreshing the
''' summary label. The save button copies control values back through SaveParameters, writes the
''' setup object to the file named by FileName and the data-log object to a per-port file, and
''' closes. GroupBoxShim lets code treat each tab page and its panel as one group box.
''' </summary>
Public Class Tolerance
    Private ComPort As New AxMBAXPLib.AxMbaxp
    ''' <summary>
    ''' SetupInfoTemp, DataLogSettingsTemp, ControlMain and FileName are read after SelectForm.Used
    ''' in Load, and nothing else in this class assigns them, so every later method depends on that
    ''' call having run.
    ''' </summary>
    Private ControlMain As Main1, SetupInfoTemp As SetupInfo, SetupEdit As SetupEdit, Alarm11 As Alarm1, Alarm22 As Alarm2, FileName As String = "", Limit As Limit, SetupGraph As SetupGraph, Tune As Tune, DataLogSetup As DataLogSetup,
                SoftAlarms As SoftAlarms, ProfileEditor As ProfileEditor, ViewData As ViewData, F4SetupEdit As F4SetupEdit, PMSetupEdit As PMSetupEdit, DataLogSettingsTemp As DataLogSettings,
                Variables As Variables, PidSets As PidSets, ng As Tolerance, Analog As Analog, Database As Database, ReportSettingsTemp As ReportMgr, IsLoading As Boolean = False
    Public Control As Control1

    Private _freqGrpBxShim As GroupBoxShim
    Private _eventGpBxShim As GroupBoxShim
    Private _tolGrpBx1Shim As GroupBoxShim
    Private _tolGrpBx2Shim As GroupBoxShim
    Private _mainLblCompat As New Label With {.Text = "Tolerance Band Monitoring"}

    Friend ReadOnly Property FreqGrpBx As GroupBoxShim
        Get
            ' Created on first use and cached, so every caller shares one shim per tab page.
            If _freqGrpBxShim Is Nothing Then _freqGrpBxShim = New GroupBoxShim(TabPageFreq, FreqPanel, TolTabControl)
            Return _freqGrpBxShim
        End Get
    End Property
    Friend ReadOnly Property EventGpBx As GroupBoxShim
        Get
            If _eventGpBxShim Is Nothing Then _eventGpBxShim = New GroupBoxShim(TabPageEvent, EventPanel, TolTabControl)
            Return _eventGpBxShim
        End Get
    End Property
    Friend ReadOnly Property TolGrpBx1 As GroupBoxShim
        Get
            If _tolGrpBx1Shim Is Nothing Then _tolGrpBx1Shim = New GroupBoxShim(TabPagePid1, TolPanel1, TolTabControl)
            Return _tolGrpBx1Shim
        End Get
    End Property
    Friend ReadOnly Property TolGrpBx2 As GroupBoxShim
        Get
            If _tolGrpBx2Shim Is Nothing Then _tolGrpBx2Shim = New GroupBoxShim(TabPagePid2, TolPanel2, TolTabControl)
            Return _tolGrpBx2Shim
        End Get
    End Property
    Friend ReadOnly Property MainLbl As Label
        Get
            Return _mainLblCompat
        End Get
    End Property

    Private Sub Tolerance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ThemeManager.ApplyTheme(Me)

            Dim os As Version = Environment.OSVersion.Version
            ' Form scaling is skipped when the OS version is 6.1 or the DisplayScale flag is set.
            If Not ((os.Major = 6 And os.Minor = 1) Or MainStartup.Menus.DisplayScale = True) Then
                FormScaler.ScaleForm(Me)
            End If

            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit,
                    ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Me, PidSets)

            ' The combo box lists Minutes, Hours and Days, so a stored index must be 0 to 2;
            ' anything else throws, the outer Catch swallows it, and the rest of Load is skipped,
            ' leaving IsLoading False.
            If SetupInfoTemp.AutoSaveTime Is Nothing Then
                HourDayCmBx.SelectedIndex = 0
            Else
                HourDayCmBx.SelectedIndex = SetupInfoTemp.AutoSaveTime
            End If

            ' The up-down control accepts only 1 to 720 and throws outside that range, so a stored
            ' 0 is shown as 1 and also written back as 1 so that it is saved that way.
            If SetupInfoTemp.AutoSaveFreq = 0 Then
                FreqNumUpDn.Value = 1
                SetupInfoTemp.AutoSaveFreq = 1
            Else
                FreqNumUpDn.Value = SetupInfoTemp.AutoSaveFreq
            End If

            If SetupInfoTemp.AutoSave Is Nothing Then
                EnableAutoSaveCkBx.Checked = False
            Else
                EnableAutoSaveCkBx.Checked = SetupInfoTemp.AutoSave
            End If

            ' Both band rows of a loop show that loop's units, so loop 1 uses LoopUnits1 twice and
            ' loop 2 uses LoopUnits2 twice.
            Unit1Lbl.Text = SetupInfoTemp.LoopUnits1
            Unit2Lbl.Text = SetupInfoTemp.LoopUnits1
            Unit3Lbl.Text = SetupInfoTemp.LoopUnits2
            Unit4Lbl.Text = SetupInfoTemp.LoopUnits2

            ' The stored index maps in order onto the eleven trigger choices; for example, 3
            ' selects Event 1.
            If DataLogSettingsTemp.TolEventCmBx Is Nothing Then
                TolEventCmBx.SelectedIndex = 0
            Else
                TolEventCmBx.SelectedIndex = DataLogSettingsTemp.TolEventCmBx
            End If

            ' Each band value and checkbox keeps its designer default (3.00, -3.00, unchecked)
            ' unless the setup object holds a value.
            If SetupInfoTemp.BandHigh IsNot Nothing Then
                BandHighTxtBx1.Text = SetupInfoTemp.BandHigh
            End If
            If SetupInfoTemp.BandHigh2 IsNot Nothing Then
                BandHighTxtBx2.Text = SetupInfoTemp.BandHigh2
            End If
            If SetupInfoTemp.BandLow IsNot Nothing Then
                BandLowTxtBx1.Text = SetupInfoTemp.BandLow
            End If
            If SetupInfoTemp.BandLow2 IsNot Nothing Then
                BandLowTxtBx2.Text = SetupInfoTemp.BandLow2
            End If
            If SetupInfoTemp.HighBandTolCkBx1 IsNot Nothing Then
                HighTolCkBx1.Checked = SetupInfoTemp.HighBandTolCkBx1
            End If

            If SetupInfoTemp.HighBandTolCkBx2 IsNot Nothing Then
                HighTolCkBx2.Checked = SetupInfoTemp.HighBandTolCkBx2
            End If
            If SetupInfoTemp.LowBandTolCkBx1 IsNot Nothing Then
                LowTolCkBx1.Checked = SetupInfoTemp.LowBandTolCkBx1
            End If
            If SetupInfoTemp.LowBandTolCkBx2 IsNot Nothing Then
                LowTolCkBx2.Checked = SetupInfoTemp.LowBandTolCkBx2
            End If

            ' Setting Text through the shim renames both the tab and the panel title. With
            ' F4ChannelNumber 0 and PV1Name "Temp", the first tab reads "Temp Control Loop";
            ' otherwise the names come from the main window's zone labels.
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                TolGrpBx1.Text = SetupInfoTemp.PV1Name & " Control Loop"
                TolGrpBx2.Text = SetupInfoTemp.PV2Name & " Control Loop"
            Else
                TolGrpBx1.Text = ControlMain.Zone1Lbl.Text & " Control Loop"
                TolGrpBx2.Text = ControlMain.Zone2Lbl.Text & " Control Loop"
            End If

            ' The label is computed once here, for example 5 and Hours gives "5 Hours", because
            ' the change handlers below do nothing until IsLoading is set.
            TimeLbl.Text = FreqNumUpDn.Value.ToString + " " + HourDayCmBx.SelectedItem.ToString

            ' Set last so that the SelectedIndex and Value assignments above, which raise the
            ' change events, do not reach the handlers while HourDayCmBx may still have no
            ' selected item.
            IsLoading = True

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If SaveParameters throws, the outer Catch skips saving and closing, so the form stays open.
    ''' Each file write has its own Try, so a failed setup-file write does not stop the data-log
    ''' write; the form closes only if both writes succeed.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Try
            SaveParameters()

            Dim folder As String, filePath As String
            Dim saved As Boolean = True
            ' Both files go to ProcessView\Settings under the common application data folder,
            ' which is created on the first save.
            folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            filePath = Path.Combine(folder, FileName)
            If Not Directory.Exists(folder) Then
                Directory.CreateDirectory(folder)
            End If

            Try
                If Not File1.SaveXML(filePath, SetupInfoTemp, GetType(SetupInfo)) Then
                    saved = False
                    MessageBox.Show("The settings could not be saved to " & filePath)
                End If
            Catch ex As Exception
            End Try

            Try
                ' FileName is reused for the data-log file; port 3, for example, gives
                ' DataLogSettings3.XML. After this line, the setup file's name is no longer held.
                FileName = "DataLogSettings" & SetupInfoTemp.ComPortNumber & ".XML"
                filePath = Path.Combine(folder, FileName)

                Try
                    If Not File1.SaveXML(filePath, DataLogSettingsTemp, GetType(DataLogSettings)) Then
                        saved = False
                        MessageBox.Show("The data-log settings could not be saved to " & filePath)
                    End If
                Catch
                End Try

            Catch ex As Exception

            End Try
            If saved Then
                Me.Close()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies every control back into the shared setup and data-log objects without writing files;
    ''' ReturnBtn_Click saves them afterwards. Band limits are stored as the text typed, up to the
    ''' five characters the boxes allow, and the frequency is stored as the up-down's Decimal value.
    ''' </summary>
    Private Sub SaveParameters()
        SetupInfoTemp.AutoSaveFreq = FreqNumUpDn.Value
        SetupInfoTemp.AutoSaveTime = HourDayCmBx.SelectedIndex
        SetupInfoTemp.AutoSave = EnableAutoSaveCkBx.Checked

        SetupInfoTemp.HighBandTolCkBx1 = HighTolCkBx1.Checked
        SetupInfoTemp.LowBandTolCkBx1 = LowTolCkBx1.Checked
        SetupInfoTemp.HighBandTolCkBx2 = HighTolCkBx2.Checked
        SetupInfoTemp.LowBandTolCkBx2 = LowTolCkBx2.Checked

        SetupInfoTemp.BandHigh = BandHighTxtBx1.Text
        SetupInfoTemp.BandLow = BandLowTxtBx1.Text
        SetupInfoTemp.BandHigh2 = BandHighTxtBx2.Text
        SetupInfoTemp.BandLow2 = BandLowTxtBx2.Text

        DataLogSettingsTemp.TolEventCmBx = TolEventCmBx.SelectedIndex
        ' ToleranceUsed on the main window follows the auto-save checkbox.
        ControlMain.ToleranceUsed = EnableAutoSaveCkBx.Checked
    End Sub

    ''' <summary>
    ''' Keeps the summary label in step with the unit choice once loading is done;
    ''' FreqNumUpDn_ValueChanged does the same for the number.
    ''' </summary>
    Private Sub HourDayCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HourDayCmBx.SelectedIndexChanged
        If Me.IsLoading Then
            TimeLbl.Text = FreqNumUpDn.Value.ToString + " " + HourDayCmBx.SelectedItem.ToString
        End If
    End Sub

    Private Sub FreqNumUpDn_ValueChanged(sender As Object, e As EventArgs) Handles FreqNumUpDn.ValueChanged
        If Me.IsLoading Then
            TimeLbl.Text = FreqNumUpDn.Value.ToString + " " + HourDayCmBx.SelectedItem.ToString
        End If
    End Sub

    ' ---- Back-compat shim ----
    ' This shim maps to the underlying tab page + RoundedPanel.
    Friend Class GroupBoxShim
        ''' <summary>
        ''' Wraps one tab page and its panel. Visible adds or removes the tab page, Text renames
        ''' both, and colour and Enabled go to the panel only.
        ''' </summary>
        Private ReadOnly _tabPage As TabPage
        Private ReadOnly _panel As RoundedPanel
        Private ReadOnly _tabControl As TabControl
        Public Sub New(tabPage As TabPage, panel As RoundedPanel, tabControl As TabControl)
            _tabPage = tabPage
            _panel = panel
            _tabControl = tabControl
        End Sub
        Public ReadOnly Property Panel As RoundedPanel
            Get
                Return _panel
            End Get
        End Property

        ' Back-compat: allow passing shim into Controls.Add(...)
        Public Shared Widening Operator CType(shim As GroupBoxShim) As System.Windows.Forms.Control
            ' Converting a shim to Control yields its panel, so Controls.Add(shim) adds the panel;
            ' Nothing converts to Nothing.
            If shim Is Nothing Then
                Return Nothing
            End If
            Return shim._panel
        End Operator
        Public Property Visible As Boolean
            Get
                ' A page counts as visible while it is in the TabControl's page list.
                Return _tabControl.TabPages.Contains(_tabPage)
            End Get
            Set(value As Boolean)
                If value Then
                    If Not _tabControl.TabPages.Contains(_tabPage) Then
                        ' Re-added pages go to the end, so hiding and then showing a page moves it
                        ' after the others.
                        _tabControl.TabPages.Add(_tabPage)
                    End If
                Else
                    If _tabControl.TabPages.Contains(_tabPage) Then
                        _tabControl.TabPages.Remove(_tabPage)
                    End If
                End If
            End Set
        End Property
        Public Property Text As String
            Get
                Return _tabPage.Text
            End Get
            Set(value As String)
                _tabPage.Text = value
                _panel.TitleText = value
            End Set
        End Property
        Public Property BackColor As Color
            Get
                Return _panel.BackColor
            End Get
            Set(value As Color)
                _panel.BackColor = value
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return _panel.ForeColor
            End Get
            Set(value As Color)
                _panel.ForeColor = value
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return _panel.Enabled
            End Get
            Set(value As Boolean)
                _panel.Enabled = value
            End Set
        End Property
    End Class

End Class
