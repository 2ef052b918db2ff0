Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net.Mail
Imports System.Text
Imports AxMBAXPLib
Imports System.Configuration
Imports Microsoft.Office.Interop
Partial Public Class DataLogSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the data-logging settings screen when it opens. It takes the date format and file-name
    ''' parts from the shared DataLogSettingsTemp object. It resolves the graph, data log and backup
    ''' folders, creating default folders under the common application data folder when none are
    ''' saved. It then shows or hides channel, alarm, limit, monitor, setpoint and analog-input
    ''' controls according to SetupInfoTemp.F4ChannelNumber, the Menus flags and the slot flags;
    ''' later blocks can hide controls that earlier blocks showed, so the block order decides the
    ''' final layout. When ControlMain.EnableLbl reads "OFF", settings saved under
    ''' SetupInfoTemp.WelvimexNumber set ControlMain's folder paths and DataTimer interval; settings
    ''' saved under SetupInfoTemp.ComPortNumber are then loaded in every case and overwrite the
    ''' form's checkboxes and path labels.
    ''' </summary>
    Private Sub DataLogSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Any exception that escapes the inner handlers lands in the Catch at the end: the raw
        ' message is shown, the remaining steps are skipped and IsLoaded is not set.
        Try


            ' Initialize the configuration manager with the database path
            Dim dbPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\ProcessData.db")
            ' The manager must exist before the two LoadConfiguration calls further down. Both
            ' calls read from this one database file under the common application data folder.
            _dataLogConfigMgr = New DataLogConfigurationManager(dbPath)

            ' Determine the operating system version
            Dim osVersion As Version = Environment.OSVersion.Version

            ' Scale for OS versions 6.1 (Win 7) or Win 10 or greater
            If osVersion.Major = 6 And osVersion.Minor = 1 Or (Menus.DisplayScale = True) Then
                ' Scale the form for Win 7
                FormScaler.ScaleForm(Me)
            End If
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, Me, Limit1, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)


            ' A missing format selects the first entry and shows today's date in month/day/year. A
            ' format that matches none of the three cases changes neither the combo box nor the
            ' label, so both keep their designer values.
            If DataLogSettingsTemp.DateFormat Is Nothing Then
                DateCboBx.SelectedIndex = 0
                TodayDateLbl.Text = Date.Now.ToString("MM/dd/yyyy")
            Else
                Select Case DataLogSettingsTemp.DateFormat
                    Case "MM/dd/yyyy"
                        DateCboBx.SelectedIndex = 0
                        TodayDateLbl.Text = Date.Now.ToString("MM/dd/yyyy")
                    Case "dd/MM/yyyy"
                        DateCboBx.SelectedIndex = 1
                        TodayDateLbl.Text = Date.Now.ToString("dd/MM/yyyy")
                    Case "yyyy/MM/dd"
                        DateCboBx.SelectedIndex = 2
                        TodayDateLbl.Text = Date.Now.ToString("yyyy/MM/dd")
                End Select
            End If
            ' The pen colour button keeps its designer colour unless a colour string was saved.
            If DataLogSettingsTemp.BadgeColor IsNot Nothing Then

                PenColorBtn1.BackColor = ConvertStringToColor.Convert(DataLogSettingsTemp.BadgeColor)

            End If
            ' Without a saved file format, the fixed fallback string is used so that FileFormat is
            ' never Nothing.
            If DataLogSettingsTemp.FileFormat Is Nothing Then
                FileFormat = "123456789"
            Else
                FileFormat = DataLogSettingsTemp.FileFormat
            End If
            ' Define the common application data path for ProcessView\Graphs
            Dim commonGraphsPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Graphs")
            ' This first value is always replaced in one of the two branches below. It only
            ' matters if those branches are changed.
            Dim PDFPath As String = DataLogSettingsTemp.GraphFolderPath

            ' In Visual Basic a Nothing string also equals "", so either test alone sends a
            ' missing or blank saved path to the common Graphs folder.
            If DataLogSettingsTemp.GraphFolderPath Is Nothing Or DataLogSettingsTemp.GraphFolderPath = "" Then
                ' Check if the directory exists; if not, create it
                Try
                    ' The hidden attribute is cleared only when the folder is created here. An
                    ' existing folder keeps whatever attributes it already has.
                    If Not Directory.Exists(commonGraphsPath) Then
                        Directory.CreateDirectory(commonGraphsPath)

                        ' Set directory attributes to ensure visibility (e.g., show in File Explorer)
                        Dim directoryInfo As New DirectoryInfo(commonGraphsPath)
                        directoryInfo.Attributes = directoryInfo.Attributes And Not FileAttributes.Hidden
                    End If
                Catch ex As Exception
                    ' The error is only reported. PDFPath is still set to the common Graphs folder
                    ' afterwards, even if that folder could not be created.
                    MessageBox.Show($"{ex.Message} Directory Create Error")

                End Try
                PDFPath = commonGraphsPath
            Else
                PDFPath = DataLogSettingsTemp.GraphFolderPath
            End If
            PDFPathLbl.Text = PDFPath

            ' Nothing compares equal to "" here, so the saved order is used only when the ninth
            ' part has text. Otherwise the default part names are applied.
            If DataLogSettingsTemp.ListBx9 <> "" Then
                ' The list is rebuilt from the nine saved texts in saved order, which lets the
                ' user's ordering of file-name parts survive reloads.
                FileListView.Items.Clear()
                ' Add items to the ListView
                Me.FileListView.Items.Add(New ListViewItem(DataLogSettingsTemp.ListBx1.ToString()))
                Me.FileListView.Items.Add(New ListViewItem(DataLogSettingsTemp.ListBx2.ToString()))
                Me.FileListView.Items.Add(New ListViewItem(DataLogSettingsTemp.ListBx3.ToString()))
                Me.FileListView.Items.Add(New ListViewItem(DataLogSettingsTemp.ListBx4.ToString()))
                Me.FileListView.Items.Add(New ListViewItem(DataLogSettingsTemp.ListBx5.ToString()))
                Me.FileListView.Items.Add(New ListViewItem(DataLogSettingsTemp.ListBx6.ToString()))
                Me.FileListView.Items.Add(New ListViewItem(DataLogSettingsTemp.ListBx7.ToString()))
                Me.FileListView.Items.Add(New ListViewItem(DataLogSettingsTemp.ListBx8.ToString()))
                Me.FileListView.Items.Add(New ListViewItem(DataLogSettingsTemp.ListBx9.ToString()))
                ' The preview file name comes from GetDate.Values using the saved settings, with
                ' the .csv extension added here.
                DateLbl.Text = GetDate.Values(DataLogSettingsTemp, ControlMain, SetupInfoTemp) & ".csv"
                ' Check states are set after all nine items exist. Index 0 maps to ListCkBx1 and
                ' index 8 maps to ListCkBx9.
                FileListView.Items(0).Checked = DataLogSettingsTemp.ListCkBx1
                FileListView.Items(1).Checked = DataLogSettingsTemp.ListCkBx2
                FileListView.Items(2).Checked = DataLogSettingsTemp.ListCkBx3
                FileListView.Items(3).Checked = DataLogSettingsTemp.ListCkBx4
                FileListView.Items(4).Checked = DataLogSettingsTemp.ListCkBx5
                FileListView.Items(5).Checked = DataLogSettingsTemp.ListCkBx6
                FileListView.Items(6).Checked = DataLogSettingsTemp.ListCkBx7
                FileListView.Items(7).Checked = DataLogSettingsTemp.ListCkBx8
                FileListView.Items(8).Checked = DataLogSettingsTemp.ListCkBx9

            Else
                ' This branch only renames existing items, so the list must already hold at least
                ' nine items. With fewer, the indexing throws and the outer Catch reports it.
                FileListView.Items(0).Text = "Year"
                FileListView.Items(1).Text = "Month"
                FileListView.Items(2).Text = "Day"
                FileListView.Items(3).Text = "Hours"
                FileListView.Items(4).Text = "Minutes"
                FileListView.Items(5).Text = "Seconds"
                FileListView.Items(6).Text = "Batch ID"
                FileListView.Items(7).Text = "Controller Name"
                FileListView.Items(8).Text = "Active Profile"
                Dim submissionDate As Date = Date.Now
                ' The preview is built from the date in the saved format, then hours, minutes and
                ' seconds joined by hyphens, then the controller name. No separator is placed
                ' after the date or before the name, so 14:05:09 gives the date text followed
                ' directly by "14-05-09" and then the name.
                DateLbl.Text = $"{submissionDate.ToString(DataLogSettingsTemp.DateFormat)}{submissionDate.ToString("HH")}-{submissionDate.ToString("mm")}-{submissionDate.ToString("ss")}{SetupInfoTemp.WelvimexName}.csv"
            End If
            ' The first file-name part starts selected, so the list always has a current item when
            ' the form opens.
            FileListView.Items(0).Selected = True


            ' For channel numbers above 9, only the first two alarm groups and the first limit
            ' group can appear, and each depends on its button flags. Groups 3 and 4, the second
            ' limit group, control groups 3 and 4, and inputs 4 to 8 are always hidden.
            If SetupInfoTemp.F4ChannelNumber > 9 Then

                ' A group is shown when either of its two alarm buttons reads "YES". For example,
                ' AlarmButton1 "NO" and AlarmButton2 "YES" still shows group 1.
                If SetupInfoTemp.AlarmButton1 = "YES" Or SetupInfoTemp.AlarmButton2 = "YES" Then
                    AlarmGrpBx1.Visible = True
                Else
                    AlarmGrpBx1.Visible = False
                End If
                If SetupInfoTemp.AlarmButton3 = "YES" Or SetupInfoTemp.AlarmButton4 = "YES" Then
                    AlarmGrpBx2.Visible = True
                Else
                    AlarmGrpBx2.Visible = False
                End If
                AlarmGrpBx3.Visible = False
                AlarmGrpBx4.Visible = False
                If SetupInfoTemp.LimitButton1 = "YES" Then
                    LimitGrpBx1.Visible = True
                Else
                    LimitGrpBx1.Visible = False
                End If
                LimitGrpBx2.Visible = False
                ControlGrpBx3.Visible = False
                ControlGrpBx4.Visible = False
                InputChkBx4.Visible = False
                InputChkBx5.Visible = False
                InputChkBx6.Visible = False
                InputChkBx7.Visible = False
                InputChkBx8.Visible = False
                ZoneSPCkBx1.Text = "Setpoint"
                ZoneSPCkBx2.Text = "Setpoint"
            End If

            ' Comparing a number with Nothing tests for zero, so the analog group appears only
            ' when the channel number is 0.
            If SetupInfoTemp.F4ChannelNumber = Nothing Then
                AnalogGrpBx.Visible = True
            Else
                AnalogGrpBx.Visible = False
            End If

            ' The second pair of tolerance checkboxes follows ZoneButton2 only for channel numbers
            ' above 9. For other numbers they keep their current visibility.
            If SetupInfoTemp.F4ChannelNumber > 9 Then

                If SetupInfoTemp.ZoneButton2 = "YES" Then
                    HighTolCkBx2.Visible = True
                    LowTolCkBx2.Visible = True
                Else
                    HighTolCkBx2.Visible = False
                    LowTolCkBx2.Visible = False

                End If
            End If

            ' The whole monitor group appears only when Menus.MonitorDevice is 3. Inside it, each
            ' of the 24 checkboxes is shown and labelled with its matching monitor name only when
            ' its enable flag is set.
            If Menus.MonitorDevice <> 3 Then
                D4TGrpBx1.Visible = False
            Else
                D4TGrpBx1.Visible = True
                If Menus.D4TEnable1 = True Then 'Create names for D4T1
                    RMSCkBx1.Visible = True
                    RMSCkBx1.Text = Menus.MonitorName1

                Else
                    RMSCkBx1.Visible = False
                End If
                If Menus.D4TEnable2 = True Then 'Create names for D4T2
                    RMSCkBx2.Visible = True
                    RMSCkBx2.Text = Menus.MonitorName2
                Else
                    RMSCkBx2.Visible = False
                End If
                If Menus.D4TEnable3 = True Then 'Create names for D4T3
                    RMSCkBx3.Visible = True
                    RMSCkBx3.Text = Menus.MonitorName3
                Else
                    RMSCkBx3.Visible = False
                End If
                If Menus.D4TEnable4 = True Then 'Create names for D4T4
                    RMSCkBx4.Visible = True
                    RMSCkBx4.Text = Menus.MonitorName4
                Else
                    RMSCkBx4.Visible = False

                End If
                If Menus.D4TEnable5 = True Then 'Create names for D4T5
                    RMSCkBx5.Visible = True
                    RMSCkBx5.Text = Menus.MonitorName5
                Else
                    RMSCkBx5.Visible = False
                End If
                If Menus.D4TEnable6 = True Then 'Create names for D4T6
                    RMSCkBx6.Visible = True
                    RMSCkBx6.Text = Menus.MonitorName6
                Else
                    RMSCkBx6.Visible = False
                End If
                If Menus.D4TEnable7 = True Then 'Create names for D4T7
                    RMSCkBx7.Visible = True
                    RMSCkBx7.Text = Menus.MonitorName7
                Else
                    RMSCkBx7.Visible = False
                End If
                If Menus.D4TEnable8 = True Then 'Create names for D4T8
                    RMSCkBx8.Visible = True
                    RMSCkBx8.Text = Menus.MonitorName8
                Else
                    RMSCkBx8.Visible = False
                End If
                If Menus.D4TEnable9 = True Then 'Create names for D4T9
                    RMSCkBx9.Visible = True
                    RMSCkBx9.Text = Menus.MonitorName9
                Else
                    RMSCkBx9.Visible = False
                End If
                If Menus.D4TEnable10 = True Then 'Create names for D4T10
                    RMSCkBx10.Visible = True
                    RMSCkBx10.Text = Menus.MonitorName10
                Else
                    RMSCkBx10.Visible = False
                End If
                If Menus.D4TEnable11 = True Then 'Create names for D4T11
                    RMSCkBx11.Visible = True
                    RMSCkBx11.Text = Menus.MonitorName11
                Else
                    RMSCkBx11.Visible = False
                End If
                If Menus.D4TEnable12 = True Then 'Create names for D4T12
                    RMSCkBx12.Visible = True
                    RMSCkBx12.Text = Menus.MonitorName12
                Else
                    RMSCkBx12.Visible = False
                End If
                If Menus.D4TEnable13 = True Then 'Create names for D4T13
                    RMSCkBx13.Visible = True
                    RMSCkBx13.Text = Menus.MonitorName13
                Else
                    RMSCkBx13.Visible = False
                End If
                If Menus.D4TEnable14 = True Then 'Create names for D4T14
                    RMSCkBx14.Visible = True
                    RMSCkBx14.Text = Menus.MonitorName14
                Else
                    RMSCkBx14.Visible = False
                End If
                If Menus.D4TEnable15 = True Then 'Create names for D4T15
                    RMSCkBx15.Visible = True
                    RMSCkBx15.Text = Menus.MonitorName15
                Else
                    RMSCkBx15.Visible = False
                End If
                If Menus.D4TEnable16 = True Then 'Create names for D4T16
                    RMSCkBx16.Visible = True
                    RMSCkBx16.Text = Menus.MonitorName16
                Else
                    RMSCkBx16.Visible = False
                End If
                If Menus.D4TEnable17 = True Then 'Create names for D4T17
                    RMSCkBx17.Visible = True
                    RMSCkBx17.Text = Menus.MonitorName17
                Else
                    RMSCkBx17.Visible = False
                End If
                If Menus.D4TEnable18 = True Then 'Create names for D4T18
                    RMSCkBx18.Visible = True
                    RMSCkBx18.Text = Menus.MonitorName18
                Else
                    RMSCkBx18.Visible = False
                End If
                If Menus.D4TEnable19 = True Then 'Create names for D4T19
                    RMSCkBx19.Visible = True
                    RMSCkBx19.Text = Menus.MonitorName19
                Else
                    RMSCkBx19.Visible = False
                End If
                If Menus.D4TEnable20 = True Then 'Create names for D4T20
                    RMSCkBx20.Visible = True
                    RMSCkBx20.Text = Menus.MonitorName20
                Else
                    RMSCkBx20.Visible = False
                End If
                If Menus.D4TEnable21 = True Then 'Create names for D4T21
                    RMSCkBx21.Visible = True
                    RMSCkBx21.Text = Menus.MonitorName21
                Else
                    RMSCkBx21.Visible = False
                End If
                If Menus.D4TEnable22 = True Then 'Create names for D4T22
                    RMSCkBx22.Visible = True
                    RMSCkBx22.Text = Menus.MonitorName22
                Else
                    RMSCkBx22.Visible = False
                End If
                If Menus.D4TEnable23 = True Then 'Create names for D4T23
                    RMSCkBx23.Visible = True
                    RMSCkBx23.Text = Menus.MonitorName23
                Else
                    RMSCkBx23.Visible = False
                End If
                If Menus.D4TEnable24 = True Then 'Create names for D4T24
                    RMSCkBx24.Visible = True
                    RMSCkBx24.Text = Menus.MonitorName24
                Else
                    RMSCkBx24.Visible = False
                End If
            End If


            ' Profile, event, PDF and power-on controls are hidden only for channel numbers 0 or
            ' above 9, and only when no profile is used. Nothing in this method shows them again.
            If SetupInfoTemp.F4ChannelNumber = 0 Or SetupInfoTemp.F4ChannelNumber > 9 Then
                If SetupInfoTemp.ProfileUsed = False Then
                    PrintProfCkBx.Visible = False
                    FTPChkBx.Visible = False
                    DataLogProfCkBx.Visible = False
                    ProfileGrpBx.Visible = False
                    EventGrpBx.Visible = False
                    PDFProfCkBx.Visible = False
                    PDFLbl.Visible = False
                    PDFPathLbl.Visible = False
                    PDFSaveBtn.Visible = False
                    PowerOnChkBx.Visible = False
                End If
            End If
            ' Each of the 24 analog-input checkboxes (slots 1 to 6, inputs 1 to 4, named by slot
            ' then input digit) is shown and given its slot text only when its SlotCkBx flag is
            ' set. Otherwise it is hidden.
            If SetupInfoTemp.SlotCkBx11 = True Then
                AnInCxBx11.Visible = True
                AnInCxBx11.Text = SetupInfoTemp.SlotTxBx11
            Else
                AnInCxBx11.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx12 = True Then
                AnInCxBx12.Visible = True
                AnInCxBx12.Text = SetupInfoTemp.SlotTxBx12
            Else
                AnInCxBx12.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx13 = True Then
                AnInCxBx13.Visible = True
                AnInCxBx13.Text = SetupInfoTemp.SlotTxBx13
            Else
                AnInCxBx13.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx14 = True Then
                AnInCxBx14.Visible = True
                AnInCxBx14.Text = SetupInfoTemp.SlotTxBx14
            Else
                AnInCxBx14.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx21 = True Then
                AnInCxBx21.Visible = True
                AnInCxBx21.Text = SetupInfoTemp.SlotTxBx21
            Else
                AnInCxBx21.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx22 = True Then
                AnInCxBx22.Visible = True
                AnInCxBx22.Text = SetupInfoTemp.SlotTxBx22
            Else
                AnInCxBx22.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx23 = True Then
                AnInCxBx23.Visible = True
                AnInCxBx23.Text = SetupInfoTemp.SlotTxBx23
            Else
                AnInCxBx23.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx24 = True Then
                AnInCxBx24.Visible = True
                AnInCxBx24.Text = SetupInfoTemp.SlotTxBx24
            Else
                AnInCxBx24.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx31 = True Then
                AnInCxBx31.Visible = True
                AnInCxBx31.Text = SetupInfoTemp.SlotTxBx31
            Else
                AnInCxBx31.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx32 = True Then
                AnInCxBx32.Visible = True
                AnInCxBx32.Text = SetupInfoTemp.SlotTxBx32
            Else
                AnInCxBx32.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx33 = True Then
                AnInCxBx33.Visible = True
                AnInCxBx33.Text = SetupInfoTemp.SlotTxBx33
            Else
                AnInCxBx33.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx34 = True Then
                AnInCxBx34.Visible = True
                AnInCxBx34.Text = SetupInfoTemp.SlotTxBx34
            Else
                AnInCxBx34.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx41 = True Then
                AnInCxBx41.Visible = True
                AnInCxBx41.Text = SetupInfoTemp.SlotTxBx41
            Else
                AnInCxBx41.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx42 = True Then
                AnInCxBx42.Visible = True
                AnInCxBx42.Text = SetupInfoTemp.SlotTxBx42
            Else
                AnInCxBx42.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx43 = True Then
                AnInCxBx43.Visible = True
                AnInCxBx43.Text = SetupInfoTemp.SlotTxBx43
            Else
                AnInCxBx43.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx44 = True Then
                AnInCxBx44.Visible = True
                AnInCxBx44.Text = SetupInfoTemp.SlotTxBx44
            Else
                AnInCxBx44.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx51 = True Then
                AnInCxBx51.Visible = True
                AnInCxBx51.Text = SetupInfoTemp.SlotTxBx51
            Else
                AnInCxBx51.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx52 = True Then
                AnInCxBx52.Visible = True
                AnInCxBx52.Text = SetupInfoTemp.SlotTxBx52
            Else
                AnInCxBx52.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx53 = True Then
                AnInCxBx53.Visible = True
                AnInCxBx53.Text = SetupInfoTemp.SlotTxBx53
            Else
                AnInCxBx53.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx54 = True Then
                AnInCxBx54.Visible = True
                AnInCxBx54.Text = SetupInfoTemp.SlotTxBx54
            Else
                AnInCxBx54.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx61 = True Then
                AnInCxBx61.Visible = True
                AnInCxBx61.Text = SetupInfoTemp.SlotTxBx61
            Else
                AnInCxBx61.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx62 = True Then
                AnInCxBx62.Visible = True
                AnInCxBx62.Text = SetupInfoTemp.SlotTxBx62
            Else
                AnInCxBx62.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx63 = True Then
                AnInCxBx63.Visible = True
                AnInCxBx63.Text = SetupInfoTemp.SlotTxBx63
            Else
                AnInCxBx63.Visible = False
            End If
            If SetupInfoTemp.SlotCkBx64 = True Then
                AnInCxBx64.Visible = True
                AnInCxBx64.Text = SetupInfoTemp.SlotTxBx64
            Else
                AnInCxBx64.Visible = False
            End If
            ' This block applies only to channel number 0. SaveAdresses runs first, then all eight
            ' setpoint checkboxes are hidden. Each of the four pairs below is shown again only if
            ' its PV name has text.
            If SetupInfoTemp.F4ChannelNumber = Nothing Then
                SetupEditExit.SaveAdresses(SetupInfoTemp, ControlMain, Control, Alarm11, Alarm22, SetupGraph, Tune, Me, SoftAlarms, ComPort, ProfileEditor, Variables)
                TargetSPCkBx.Visible = False
                TargetSPCkBx2.Visible = False
                TargetSPCkBx3.Visible = False
                TargetSPCkBx4.Visible = False
                CurrentSPCkBx.Visible = False
                CurrentSPCkBx2.Visible = False
                CurrentSPCkBx3.Visible = False
                CurrentSPCkBx4.Visible = False
                ' As with other string comparisons here, a Nothing name counts as "", so a missing
                ' PV name keeps the pair hidden. A present name becomes the first line of both
                ' checkbox captions.
                If SetupInfoTemp.PV1Name = "" Then
                    TargetSPCkBx.Visible = False
                    CurrentSPCkBx.Visible = False
                Else
                    TargetSPCkBx.Text = SetupInfoTemp.PV1Name & vbCrLf & "Target SP"
                    CurrentSPCkBx.Text = SetupInfoTemp.PV1Name & vbCrLf & "Current SP"
                    TargetSPCkBx.Visible = True
                    CurrentSPCkBx.Visible = True

                End If

                If SetupInfoTemp.PV2Name = "" Then
                    TargetSPCkBx2.Visible = False
                    CurrentSPCkBx2.Visible = False
                Else
                    TargetSPCkBx2.Text = SetupInfoTemp.PV2Name & vbCrLf & "Target SP"
                    CurrentSPCkBx2.Text = SetupInfoTemp.PV2Name & vbCrLf & "Current SP"
                    TargetSPCkBx2.Visible = True
                    CurrentSPCkBx2.Visible = True
                End If

                If SetupInfoTemp.PV3Name = "" Then
                    TargetSPCkBx3.Visible = False
                    CurrentSPCkBx3.Visible = False
                Else
                    TargetSPCkBx3.Text = SetupInfoTemp.PV3Name & vbCrLf & "Target SP"
                    CurrentSPCkBx3.Text = SetupInfoTemp.PV3Name & vbCrLf & "Current SP"
                    TargetSPCkBx3.Visible = True
                    CurrentSPCkBx3.Visible = True
                End If

                If SetupInfoTemp.PV4Name = "" Then
                    TargetSPCkBx4.Visible = False
                    CurrentSPCkBx4.Visible = False
                Else
                    TargetSPCkBx4.Text = SetupInfoTemp.PV4Name & vbCrLf & "Target SP"
                    CurrentSPCkBx4.Text = SetupInfoTemp.PV4Name & vbCrLf & "Current SP"
                    TargetSPCkBx4.Visible = True
                    CurrentSPCkBx4.Visible = True

                End If
            End If
            ' This range selects channel numbers greater than 9 and less than 11, which is exactly
            ' 10 for a whole-number value.
            If SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 Then
                PMSetupExit.SaveAdresses(ComPort, ControlMain, SetupInfoTemp, Control, Alarm11, Me, SetupGraph, ProfileEditor, Tune, SetupInfoTemp.RuiOffset)
            End If
            ' Channel 20 runs F4SetupExit.SaveAdresses here. The block just below also runs for
            ' 20, so SaveAdresses always completes before MCT4Set.Labels.
            If SetupInfoTemp.F4ChannelNumber = 20 Then
                F4SetupExit.SaveAdresses(ComPort, ControlMain, SetupInfoTemp, Control, Me, SetupGraph, ProfileEditor, DataLogSettingsTemp)

            End If
            ' Check if this is a Yokogawa MCT4

            If SetupInfoTemp.F4ChannelNumber = 20 Then
                ' After the labels are set, only the first three setpoint pairs are driven by PV
                ' names. The fourth pair keeps whatever visibility earlier blocks gave it.
                MCT4Set.Labels(SetupInfoTemp, ControlMain, Control, DataLogSettingsTemp, Me)
                If SetupInfoTemp.PV1Name = "" Then
                    TargetSPCkBx.Visible = False
                    CurrentSPCkBx.Visible = False
                Else
                    TargetSPCkBx.Text = SetupInfoTemp.PV1Name & vbCrLf & "Target SP"
                    CurrentSPCkBx.Text = SetupInfoTemp.PV1Name & vbCrLf & "Current SP"
                    TargetSPCkBx.Visible = True
                    CurrentSPCkBx.Visible = True

                End If

                If SetupInfoTemp.PV2Name = "" Then
                    TargetSPCkBx2.Visible = False
                    CurrentSPCkBx2.Visible = False
                Else
                    TargetSPCkBx2.Text = SetupInfoTemp.PV2Name & vbCrLf & "Target SP"
                    CurrentSPCkBx2.Text = SetupInfoTemp.PV2Name & vbCrLf & "Current SP"
                    TargetSPCkBx2.Visible = True
                    CurrentSPCkBx2.Visible = True
                End If

                If SetupInfoTemp.PV3Name = "" Then
                    TargetSPCkBx3.Visible = False
                    CurrentSPCkBx3.Visible = False
                Else
                    TargetSPCkBx3.Text = SetupInfoTemp.PV3Name & vbCrLf & "Target SP"
                    CurrentSPCkBx3.Text = SetupInfoTemp.PV3Name & vbCrLf & "Current SP"
                    TargetSPCkBx3.Visible = True
                    CurrentSPCkBx3.Visible = True
                End If
            End If
            ' Initialize session-related UI elements on Form Load
            Call InitializeSessionControls()
            ' The default session name is generated only after the session controls have been
            ' initialized.
            Call GenerateDefaultSessionName()


            ' For nonzero channel numbers below 4, this block runs after all the visibility logic
            ' above and overrides it. The monitor group, current-setpoint boxes, alarm groups 2 to
            ' 4, both limit groups and the upper inputs end up hidden whatever the earlier flags
            ' said.
            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> Nothing Then
                MonitorGrpBx.Visible = False
                CurSPCkBx1.Visible = False
                CurSPCkBx2.Visible = False
                CurSPCkBx3.Visible = False
                CurSPCkBx4.Visible = False
                AlarmGrpBx2.Visible = False
                AlarmGrpBx3.Visible = False
                AlarmGrpBx4.Visible = False
                LimitGrpBx1.Visible = False
                LimitGrpBx2.Visible = False
                ControlGrpBx3.Visible = False
                ControlGrpBx4.Visible = False
                InputChkBx4.Visible = False
                InputChkBx5.Visible = False
                InputChkBx6.Visible = False
                InputChkBx7.Visible = False
                InputChkBx8.Visible = False
                ZoneSPCkBx1.Text = "Setpoint"
                ZoneSPCkBx2.Text = "Setpoint"
                TargetSPCkBx3.Visible = False
                TargetSPCkBx4.Visible = False
                CurrentSPCkBx3.Visible = False
                CurrentSPCkBx4.Visible = False
                ' This is the second place F4SetupExit.SaveAdresses is called. Channel 20 reaches
                ' it through the block further up, and channels 1 to 3 reach it here.
                F4SetupExit.SaveAdresses(ComPort, ControlMain, SetupInfoTemp, Control, Me, SetupGraph, ProfileEditor, DataLogSettingsTemp)
            End If

            ' For channel 10 the third and fourth setpoint pairs are hidden last, so no earlier
            ' block can leave them showing.
            If SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 Then
                TargetSPCkBx3.Visible = False
                TargetSPCkBx4.Visible = False
                CurrentSPCkBx3.Visible = False
                CurrentSPCkBx4.Visible = False

            End If
            ' Event output captions are flattened to one line: each line feed becomes a space and
            ' each carriage return is dropped. For example, "Event" + CR + LF + "Out 1" becomes
            ' "Event Out 1".
            EventOutCkBx1.Text = EventOutCkBx1.Text.Replace(vbLf, " ").Replace(vbCr, "")
            EventOutCkBx2.Text = EventOutCkBx2.Text.Replace(vbLf, " ").Replace(vbCr, "")
            EventOutCkBx3.Text = EventOutCkBx3.Text.Replace(vbLf, " ").Replace(vbCr, "")
            EventOutCkBx4.Text = EventOutCkBx4.Text.Replace(vbLf, " ").Replace(vbCr, "")
            EventOutCkBx5.Text = EventOutCkBx5.Text.Replace(vbLf, " ").Replace(vbCr, "")
            EventOutCkBx6.Text = EventOutCkBx6.Text.Replace(vbLf, " ").Replace(vbCr, "")
            EventOutCkBx7.Text = EventOutCkBx7.Text.Replace(vbLf, " ").Replace(vbCr, "")
            EventOutCkBx8.Text = EventOutCkBx8.Text.Replace(vbLf, " ").Replace(vbCr, "")

            ' The settings saved for this controller are loaded only while ControlMain shows
            ' "OFF". Otherwise the method skips straight to the lookup keyed by the controller
            ' number.
            If ControlMain.EnableLbl.Text = "OFF" Then
                ' The first data row holds the current date in the saved format and the time as
                ' HH:mm:ss, separated by a comma. The header text below is fixed and does not
                ' change with the date format.
                ControlMain.DataRow = DateTime.Now.ToString(DataLogSettingsTemp.DateFormat) & "," & DateAndTime.TimeOfDay.ToString("HH:mm:ss")


                ControlMain.HeaderRow = "Date (MDY)" & "," & "Time"
                UnitsCmboBx.SelectedIndex = 0


                UnitsCmboBx.SelectedIndex = 0
                ' Load the backup file path settings
                Try

                    ' A successful load replaces DataLogSettingsTemp entirely. The date, colour,
                    ' file-name and folder values used above came from the object that existed
                    ' before this call.
                    Dim config As DataLogSettings = _dataLogConfigMgr.LoadConfiguration(SetupInfoTemp.WelvimexNumber)
                    If config IsNot Nothing Then
                        DataLogSettingsTemp = config
                        PowerOnChkBx.Checked = DataLogSettingsTemp.PowerOnChkBx
                        DataLogProfCkBx.Checked = DataLogSettingsTemp.DataLogProfCkBx
                        PrintProfCkBx.Checked = DataLogSettingsTemp.PrintProfCkBx
                        FTPChkBx.Checked = DataLogSettingsTemp.FTPChkBx
                        ' When no profile is used, the four profile-related logging flags are
                        ' forced off in the settings object. This happens before SettingsRead
                        ' receives that object.
                        If SetupInfoTemp.ProfileUsed = True Then
                            ActiveProfileCkBx.Visible = True

                        Else
                            ActiveProfileCkBx.Visible = False
                            DataLogSettingsTemp.ActiveProfileCkBx = False
                            DataLogSettingsTemp.ProfileStatusCkBx = False
                            DataLogSettingsTemp.StepNumCkBx = False
                            DataLogSettingsTemp.StepTypeCkBx = False
                        End If

                        ' Load the log interval value
                        Dim logInterval As Double = Nothing
                        ' A missing interval defaults to 5 in the local variable, the text box and
                        ' the settings object, so all three agree.
                        If DataLogSettingsTemp.LogIntervalValue Is Nothing Then
                            logInterval = 5
                            LogIntervalValue.Text = "5.0"
                            DataLogSettingsTemp.LogIntervalValue = "5.0"
                        Else
                            logInterval = Convert.ToDouble(DataLogSettingsTemp.LogIntervalValue)
                        End If
                        SaveDataLog.SettingsRead(Me, DataLogSettingsTemp)

                        ' The saved folder is used unless it is missing or still holds the "File
                        ' Path" placeholder text. In that case the default Data Log Files folder
                        ' is created if needed and used.
                        If DataLogSettingsTemp.DataFileFolderPath <> "File Path" And DataLogSettingsTemp.DataFileFolderPath IsNot Nothing Then

                            DataLogPathLbl.Text = DataLogSettingsTemp.DataFileFolderPath
                            ControlMain.FolderPath = DataLogPathLbl.Text
                        Else
                            If Not Directory.Exists((Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Data Log Files"))) Then
                                Directory.CreateDirectory((Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Data Log Files")))
                            End If
                            DataLogPathLbl.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Data Log Files")
                            ControlMain.FolderPath = DataLogPathLbl.Text
                        End If
                        ' The placeholder text or a missing backup path triggers the default here.
                        If DataLogSettingsTemp.BackUpFile <> "File Path" And DataLogSettingsTemp.BackUpFile IsNot Nothing Then

                            BackupFileLbl.Text = DataLogSettingsTemp.BackUpFile
                            ControlMain.BackupPath = BackupFileLbl.Text
                        Else
                            If Not Directory.Exists((Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Backup"))) Then
                                Directory.CreateDirectory((Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Backup")))
                            End If
                            BackupFileLbl.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Backup")
                            ControlMain.BackupPath = BackupFileLbl.Text


                            ' The default backup folder is written back into the settings object,
                            ' so the label assignment that follows shows this folder rather than
                            ' the placeholder.
                            DataLogSettingsTemp.BackUpFile = ControlMain.BackupPath
                        End If
                        ' Load other file path and backup settings and associate with the respective checkboxes and labels

                        BackupFileLbl.Text = DataLogSettingsTemp.BackUpFile
                        BackupCkBx.Checked = DataLogSettingsTemp.BackUpCkBx
                        PermissionCkBx.Checked = DataLogSettingsTemp.PermissionCkBx

                        ' Units index 0 means seconds, 1 means minutes and anything else means
                        ' hours; the interval is converted to milliseconds. For example, 5 seconds
                        ' gives 5000, 2 minutes gives 120000 and 1 hour gives 3600000.
                        If DataLogSettingsTemp.UnitsCmboBx = 0 Then
                            ' Intervals of 4 seconds or less are rejected with a message, and
                            ' DataTimer keeps its previous interval. For example, 4 is refused
                            ' while 4.5 sets 4500.
                            If logInterval > 4 Then
                                ControlMain.DataTimer.Interval = logInterval * 1000
                            Else
                                MsgBox("Enter a value greater than 4 seconds")
                            End If

                        ElseIf DataLogSettingsTemp.UnitsCmboBx = 1 Then
                            ' No lower limit is checked for minutes or hours.
                            ControlMain.DataTimer.Interval = logInterval * 1000 * 60
                        Else
                            ControlMain.DataTimer.Interval = logInterval * 1000 * 60 * 60

                        End If
                    Else
                        ' With no saved configuration, both default folders are created if needed
                        ' and pushed to ControlMain. The interval, checkboxes and DataTimer are
                        ' left unchanged.
                        If Not Directory.Exists((Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Data Log Files"))) Then
                            Directory.CreateDirectory((Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Data Log Files")))
                        End If
                        DataLogPathLbl.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Data Log Files")
                        ControlMain.FolderPath = DataLogPathLbl.Text

                        If Not Directory.Exists((Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Backup"))) Then
                            Directory.CreateDirectory((Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Backup")))
                        End If
                        BackupFileLbl.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Backup")
                        ControlMain.BackupPath = BackupFileLbl.Text


                        ' The default backup path is stored in the settings object so later
                        ' readers of DataLogSettingsTemp see a real folder.
                        DataLogSettingsTemp.BackUpFile = ControlMain.BackupPath
                    End If

                Catch ex As Exception
                    ' After a load failure only the data log folder falls back to its default. The
                    ' backup label and ControlMain.BackupPath keep whatever values they had.
                    MessageBox.Show("Error loading DataLog settings from database: " & ex.Message, "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    ' Fall back to the default data log folder
                    If Not Directory.Exists((Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Data Log Files"))) Then
                        Directory.CreateDirectory((Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Data Log Files")))
                    End If
                    DataLogPathLbl.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Data Log Files")
                    ControlMain.FolderPath = DataLogPathLbl.Text
                End Try
            End If

            Try

                ' This second lookup is keyed, like the save, by the controller number and runs
                ' whether or not the controller was off. When it finds settings, it replaces
                ' DataLogSettingsTemp again and overwrites the checkboxes and both path labels.
                Dim config As DataLogSettings = _dataLogConfigMgr.LoadConfiguration(SetupInfoTemp.WelvimexNumber)
                If config IsNot Nothing Then
                    DataLogSettingsTemp = config

                    SaveDataLog.SettingsRead(Me, DataLogSettingsTemp)
                    BackupCkBx.Checked = DataLogSettingsTemp.BackUpCkBx
                    ' A missing backup path keeps the folder the label already shows.
                    If DataLogSettingsTemp.BackUpFile IsNot Nothing Then BackupFileLbl.Text = DataLogSettingsTemp.BackUpFile
                    PermissionCkBx.Checked = DataLogSettingsTemp.PermissionCkBx
                    ' A missing or placeholder data log path shows the folder ControlMain already
                    ' uses instead.
                    DataLogPathLbl.Text = If(DataLogSettingsTemp.DataFileFolderPath <> "File Path" And DataLogSettingsTemp.DataFileFolderPath IsNot Nothing, DataLogSettingsTemp.DataFileFolderPath, ControlMain.FolderPath)
                    FTPChkBx.Checked = DataLogSettingsTemp.FTPChkBx
                End If

            Catch ex As Exception
                MessageBox.Show("Error loading DataLog settings from database: " & ex.Message, "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Reached only after every step above finished without an exception escaping to the
            ' outer Catch.
            IsLoaded = True 'Form is ready for changes
        Catch ex As Exception
            ' The raw exception message is shown with no title. The form stays open but partly
            ' filled, and IsLoaded is not set.
            MessageBox.Show(ex.Message)
        End Try

    End Sub
End Class
