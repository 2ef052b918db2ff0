Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports AxMBAXPLib
''' <summary>
''' Lets an operator view and change open-loop detection settings for up to four controller loops
''' over Modbus, and keeps the PC-side alarm flags in the shared setup. On load, SetAddresses picks
''' each loop's register base from WELVIMEXConfig and hides the tabs of loops not marked "YES". Load then
''' reads each shown loop's enable word, detection time and deviation into the form and remembers
''' the text it read. Checkbox and button handlers write registers at once, but edited time and
''' deviation values are written only when Return is clicked, which then saves SetupInfoTemp to XML
''' and closes the form. One-shot transfers all share ComPort handle 0, while handles 165 to 168
''' poll the per-loop addresses given to ControlMain.
''' </summary>
Public Class OpenLoop
    ''' <summary>
    ''' Every request in this form goes through this one control. Handle 0 is reused for each
    ''' one-shot read or write, so a result must be taken from Register(0, 0) or Float(0, 0) before
    ''' the next request on handle 0 replaces it.
    ''' </summary>
    Private ComPort As New AxMBAXPLib.AxMbaxp
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Public Control As Control1
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private SetupGraph As SetupGraph
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit
    Private SetupEdit As SetupEdit
    ''' <summary>
    ''' Name of the settings file, combined with the ProcessView\Settings folder when Return saves
    ''' SetupInfoTemp.
    ''' </summary>
    Private FileName As String = ""
    Private PMSetupEdit As PMSetupEdit
    Private DataLogSettingsTemp As DataLogSettings
    Private TempValue As String = ""
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr
    Private ComFlag As Boolean = False
    ''' <summary>
    ''' Detection time text as last read from loop 1 in Load. Return writes the register only when
    ''' the box differs from this text, and the Validated handler restores it after bad input. It
    ''' stays empty for a loop that is not shown, so that loop's empty box never triggers a write.
    ''' </summary>
    Private LoopTime1 As String = ""
    Private LoopTime2 As String = ""
    Private LoopTime3 As String = ""
    Private LoopTime4 As String = ""
    ''' <summary>
    ''' Deviation text as last read in Load, formatted with one decimal. It is used like LoopTime1,
    ''' for change detection and for restoring bad input.
    ''' </summary>
    Private LoopDev1 As String = ""
    Private LoopDev2 As String = ""
    Private LoopDev3 As String = ""
    Private LoopDev4 As String = ""
    ''' <summary>
    ''' Register base for loop 1. Offsets used below are +0 for the enable word, +2 for the
    ''' detection time, +4 for the deviation (two registers read as a float) and +8 for the
    ''' clear-error word. SetAddresses overwrites this from WELVIMEXConfig, except for config "5", where
    ''' the initial value stays.
    ''' </summary>
    Private CntrlLoopAddr1 As Integer = 2762 'Control loop 1 starting address
    ''' <summary>
    ''' Stays 0 unless SetAddresses assigns a base for loop 2 under the current WELVIMEXConfig.
    ''' </summary>
    Private CntrlLoopAddr2 As Integer = 0 'Control loop 2 starting address
    Private CntrlLoopAddr3 As Integer = 0 'Control loop 3 starting address
    Private CntrlLoopAddr4 As Integer = 0 'Control loop 4 starting address

#Region "Designer Compat Shims for GroupBox"
    ' GroupBox introduced with roundedpanel to use the openloop datafields in design mode. 
    ' Mimics the GroupBox API so the rest of the code works unchanged.
    Friend ReadOnly Property OpenLoopGrpBx1 As GroupBoxShim
        Get
            ' The shim is built on first use and cached, so all callers share one instance
            ' wrapping TabPage1 and OpenLoopPanel1.
            If _openLoopGrpBx1Shim Is Nothing Then
                _openLoopGrpBx1Shim = New GroupBoxShim(TabPage1, OpenLoopPanel1, OpenLoopTabControl)
            End If
            Return _openLoopGrpBx1Shim
        End Get
    End Property

    Private _openLoopGrpBx1Shim As GroupBoxShim

    Friend ReadOnly Property OpenLoopGrpBx2 As GroupBoxShim
        Get
            If _openLoopGrpBx2Shim Is Nothing Then
                _openLoopGrpBx2Shim = New GroupBoxShim(TabPage2, OpenLoopPanel2, OpenLoopTabControl)
            End If
            Return _openLoopGrpBx2Shim
        End Get
    End Property

    Private _openLoopGrpBx2Shim As GroupBoxShim

    Friend ReadOnly Property OpenLoopGrpBx3 As GroupBoxShim
        Get
            If _openLoopGrpBx3Shim Is Nothing Then
                _openLoopGrpBx3Shim = New GroupBoxShim(TabPage3, OpenLoopPanel3, OpenLoopTabControl)
            End If
            Return _openLoopGrpBx3Shim
        End Get
    End Property

    Private _openLoopGrpBx3Shim As GroupBoxShim

    Friend ReadOnly Property OpenLoopGrpBx4 As GroupBoxShim
        Get
            If _openLoopGrpBx4Shim Is Nothing Then
                _openLoopGrpBx4Shim = New GroupBoxShim(TabPage4, OpenLoopPanel4, OpenLoopTabControl)
            End If
            Return _openLoopGrpBx4Shim
        End Get
    End Property

    Private _openLoopGrpBx4Shim As GroupBoxShim

    ''' <summary>
    ''' Stands in for a GroupBox. Visibility maps to whether the tab page is in the tab control,
    ''' Text maps to both the tab caption and the panel title, and colors and Enabled go to the
    ''' panel.
    ''' </summary>
    Friend Class GroupBoxShim
        Private ReadOnly _tabPage As TabPage
        Private ReadOnly _panel As RoundedPanel
        Private ReadOnly _tabControl As TabControl
        ''' <summary>
        ''' Gives callers the wrapped panel for any RoundedPanel member the shim does not pass
        ''' through.
        ''' </summary>
        Public ReadOnly Property Panel As RoundedPanel
            Get
                Return _panel
            End Get
        End Property

        Public Sub New(tabPage As TabPage, panel As RoundedPanel, tabControl As TabControl)
            _tabPage = tabPage
            _panel = panel
            _tabControl = tabControl
        End Sub

        ''' <summary>
        ''' Lets a shim be passed where a Control is expected by handing over the wrapped panel; a
        ''' Nothing shim converts to Nothing.
        ''' </summary>
        Public Shared Widening Operator CType(shim As GroupBoxShim) As System.Windows.Forms.Control
            Return shim?._panel
        End Operator

        ''' <summary>
        ''' Hiding removes the whole tab page from the tab control rather than hiding the panel.
        ''' Showing it again appends the page with Add, so a page hidden and re-shown ends up after
        ''' the pages that stayed.
        ''' </summary>
        Public Property Visible As Boolean
            Get
                Return _tabControl.TabPages.Contains(_tabPage)
            End Get
            Set(value As Boolean)
                If value Then
                    If Not _tabControl.TabPages.Contains(_tabPage) Then _tabControl.TabPages.Add(_tabPage)
                Else
                    If _tabControl.TabPages.Contains(_tabPage) Then _tabControl.TabPages.Remove(_tabPage)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Setting writes both the tab caption and the panel title bar so the two stay the same;
        ''' reading returns only the tab caption.
        ''' </summary>
        Public Property Text As String
            Get
                Return _tabPage.Text
            End Get
            Set(value As String)
                _tabPage.Text = value
                _panel.TitleText = value
            End Set
        End Property

        ''' <summary>
        ''' Only the inner panel's color changes; the tab page keeps its own background.
        ''' </summary>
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

        ''' <summary>
        ''' Disabling the panel disables every loop control inside it, while the tab itself stays
        ''' selectable.
        ''' </summary>
        Public Property Enabled As Boolean
            Get
                Return _panel.Enabled
            End Get
            Set(value As Boolean)
                _panel.Enabled = value
            End Set
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Setup order matters. The shared objects go through SelectForm.Used first. SetAddresses then
    ''' uses SetupInfoTemp and ControlMain to pick register bases and hide tabs. Only after that are
    ''' values read for each loop marked "YES". Any exception stops the remaining reads, leaving
    ''' later loops' boxes and stored texts empty.
    ''' </summary>
    Private Sub OpenLoop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ThemeManager.ApplyTheme(Me)
            Dim os_version = Environment.OSVersion.Version
            Dim win7 As Boolean = ((os_version.Major = 6) And (os_version.Minor = 1))
            Dim wintenscale As Boolean = If(MainStartup.Menus.DisplayScale = True, True, False)
            ' SetupInfoTemp, ControlMain, ComPort and the other objects are passed here before
            ' anything below reads them.
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Me.Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            'Function which sets the control loop and outputadresses
            SetAddresses(SetupInfoTemp)
            ' Only OpenLoopAlarmPC1 is tested for Nothing; when it is set, all four PC alarm
            ' values are copied. Setting a checkbox raises its CheckedChanged handler, which
            ' writes the same value back to ControlMain and SetupInfoTemp.
            If SetupInfoTemp.OpenLoopAlarmPC1 IsNot Nothing Then
                PCAlarmCkBx1.Checked = SetupInfoTemp.OpenLoopAlarmPC1
                PCAlarmCkBx2.Checked = SetupInfoTemp.OpenLoopAlarmPC2
                PCAlarmCkBx3.Checked = SetupInfoTemp.OpenLoopAlarmPC3
                PCAlarmCkBx4.Checked = SetupInfoTemp.OpenLoopAlarmPC4
            End If
            ' Loop 1 is read in three one-shot transfers on handle 0: the enable word at the base,
            ' the detection time at base+2 and the deviation at base+4.
            If SetupInfoTemp.Loop1 = "YES" Then
                'Loop1
                ComPort.ReadHoldingRegisters(0, 1, CntrlLoopAddr1, 1, 500)
                ' UpdateOnce starts the request and WaitFor.F4CommOK waits for it. A failed wait
                ' sets ComFlag and leaves the checkbox, status label and polling handle as they are.
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) <> True Then
                    ComFlag = True
                ' A register value of 59 means detection is off, and any other value is shown as
                ' enabled. The polling handle for this loop is switched on or off to match.
                ' Because the checkbox starts unchecked, setting it True here also raises
                ' OpenLoopEnableCkBx1_CheckedChanged, which writes 106 to the same register.
                ElseIf ComPort.Register(0, 0) = 59 Then 'Specific for F4 Series
                    OpenLoopEnableCkBx1.Checked = False
                    OpenLoopStatusLbl1.Text = "Open Loop Detect Disabled"
                    OpenLoopStatusLbl1.ForeColor = System.Drawing.Color.Black
                    ComPort.UpdateDisable(165)
                Else
                    OpenLoopEnableCkBx1.Checked = True
                    OpenLoopStatusLbl1.Text = "Detecting..."
                    OpenLoopStatusLbl1.ForeColor = System.Drawing.Color.Black
                    ComPort.UpdateEnable(165)
                End If
                ComPort.ReadHoldingRegisters(0, 1, CntrlLoopAddr1 + 2, 1, 500) 'Time  ProcessTime
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) <> True Then
                    ComFlag = True
                Else
                    ' Format "0" gives whole-number text, so a register value of 30 becomes "30". The
                    ' same text is stored in LoopTime1, so only a user edit makes the two differ.
                    LoopTimeTxBx1.Text = "" & String.Format("{0:0}", ComPort.Register(0, 0))
                    LoopTime1 = LoopTimeTxBx1.Text
                End If
                ' Two registers are read because the deviation is a float spread across them;
                ' Float(0, 0) takes it back out.
                ComPort.ReadHoldingRegisters(0, 1, CntrlLoopAddr1 + 4, 2, 500)  'Deviation
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) <> True Then
                    ComFlag = True
                Else
                    ' One decimal is shown, so a value of 12.34 appears as "12.3". That rounded text
                    ' becomes LoopDev1, and Return writes it back only if the box text no longer
                    ' matches exactly, so retyping "12.30" also counts as a change.
                    LoopDevTxBx1.Text = "" & String.Format("{0:0.0}", ComPort.Float(0, 0))
                    LoopDev1 = LoopDevTxBx1.Text
                End If
                ' The unit label shows the unit stored in the setup for this loop, replacing the
                ' designer's "F".
                UnitLbl1.Text = SetupInfoTemp.Unit1
            End If
            ' Loops 2 to 4 repeat the loop 1 sequence, each with its own base address, controls,
            ' stored texts and polling handle (166, 167 or 168).
            If SetupInfoTemp.Loop2 = "YES" Then
                'Loop2
                ComPort.ReadHoldingRegisters(0, 1, CntrlLoopAddr2, 1, 500)
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) <> True Then
                    ComFlag = True
                ElseIf ComPort.Register(0, 0) = 59 Then 'Specific for F4 Series
                    OpenLoopEnableCkBx2.Checked = False
                    OpenLoopStatusLbl2.Text = "Open Loop Detect Disabled"
                    OpenLoopStatusLbl2.ForeColor = System.Drawing.Color.Black
                    ComPort.UpdateDisable(166)
                Else
                    OpenLoopEnableCkBx2.Checked = True
                    OpenLoopStatusLbl2.Text = "Detecting..."
                    OpenLoopStatusLbl2.ForeColor = System.Drawing.Color.Black
                    ComPort.UpdateEnable(166)
                End If
                ComPort.ReadHoldingRegisters(0, 1, CntrlLoopAddr2 + 2, 1, 500)  'Time
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) <> True Then
                    ComFlag = True
                Else
                    LoopTimeTxBx2.Text = "" & String.Format("{0:0}", ComPort.Register(0, 0))
                    LoopTime2 = LoopTimeTxBx2.Text
                End If
                ComPort.ReadHoldingRegisters(0, 1, CntrlLoopAddr2 + 4, 2, 500)  'Deviation
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) <> True Then
                    ComFlag = True
                Else
                    LoopDevTxBx2.Text = "" & String.Format("{0:0.0}", ComPort.Float(0, 0))
                    LoopDev2 = LoopDevTxBx2.Text
                End If
                UnitLbl2.Text = SetupInfoTemp.Unit2
            End If
            If SetupInfoTemp.Loop3 = "YES" Then
                'Loop3
                ComPort.ReadHoldingRegisters(0, 1, CntrlLoopAddr3, 1, 500)
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) <> True Then
                    ComFlag = True
                ElseIf ComPort.Register(0, 0) = 59 Then 'Specific for F4 Series
                    OpenLoopEnableCkBx3.Checked = False
                    OpenLoopStatusLbl3.Text = "Open Loop Detect Disabled"
                    OpenLoopStatusLbl3.ForeColor = System.Drawing.Color.Black
                    ComPort.UpdateDisable(167)
                Else
                    OpenLoopEnableCkBx3.Checked = True
                    OpenLoopStatusLbl3.Text = "Detecting..."
                    OpenLoopStatusLbl3.ForeColor = System.Drawing.Color.Black
                    ComPort.UpdateEnable(167)
                End If
                ComPort.ReadHoldingRegisters(0, 1, CntrlLoopAddr3 + 2, 1, 500)  'Time
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) <> True Then
                    ComFlag = True
                Else
                    LoopTimeTxBx3.Text = "" & String.Format("{0:0}", ComPort.Register(0, 0))
                    LoopTime3 = LoopTimeTxBx3.Text
                End If
                ComPort.ReadHoldingRegisters(0, 1, CntrlLoopAddr3 + 4, 2, 500)  'Deviation
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) <> True Then
                    ComFlag = True
                Else
                    LoopDevTxBx3.Text = "" & String.Format("{0:0.0}", ComPort.Float(0, 0))
                    LoopDev3 = LoopDevTxBx3.Text
                End If
                UnitLbl3.Text = SetupInfoTemp.Unit3
            End If
            If SetupInfoTemp.Loop4 = "YES" Then
                'Loop4
                ComPort.ReadHoldingRegisters(0, 1, CntrlLoopAddr4, 1, 500)
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) <> True Then
                    ComFlag = True
                ElseIf ComPort.Register(0, 0) = 59 Then 'Specific for F4 Series
                    OpenLoopEnableCkBx4.Checked = False
                    OpenLoopStatusLbl4.Text = "Open Loop Detect Disabled"
                    OpenLoopStatusLbl4.ForeColor = System.Drawing.Color.Black
                    ComPort.UpdateDisable(168)
                Else
                    OpenLoopEnableCkBx4.Checked = True
                    OpenLoopStatusLbl4.Text = "Detecting..."
                    OpenLoopStatusLbl4.ForeColor = System.Drawing.Color.Black
                    ComPort.UpdateEnable(168)
                End If
                ComPort.ReadHoldingRegisters(0, 1, CntrlLoopAddr4 + 2, 1, 500)  'Time
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) <> True Then
                    ComFlag = True
                Else
                    LoopTimeTxBx4.Text = "" & String.Format("{0:0}", ComPort.Register(0, 0))
                    LoopTime4 = LoopTimeTxBx4.Text
                End If
                ComPort.ReadHoldingRegisters(0, 1, CntrlLoopAddr4 + 4, 2, 500)  'Deviation
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) <> True Then
                    ComFlag = True
                Else
                    LoopDevTxBx4.Text = "" & String.Format("{0:0.0}", ComPort.Float(0, 0))
                    LoopDev4 = LoopDevTxBx4.Text
                End If
                UnitLbl4.Text = SetupInfoTemp.Unit4
            End If
        Catch ex As Exception
            MessageBox.Show("Open Loop settings could not be loaded: " & ex.Message)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes back only the values whose text differs from what Load read, deviation before time,
    ''' loop by loop. It then saves SetupInfoTemp, which holds the PC alarm choices, to XML and
    ''' closes the form whatever the outcome. A failed write does not stop the save or the close.
    ''' </summary>
    Private Sub ReturnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturnBtn.Click
        If LoopDevTxBx1.Text <> LoopDev1 Then
            ' PresetMultipleRegisters over two registers at base+4 matches the two-register float
            ' read in Load.
            ComPort.PresetMultipleRegisters(0, 1, CntrlLoopAddr1 + 4, 2, 500)
            ' The text is assigned directly to the float slot, so the text-to-number conversion
            ' happens on this assignment. The Validated handler replaces text that does not parse
            ' as a Single when focus leaves the box.
            ComPort.Float(0, 0) = LoopDevTxBx1.Text
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then
            Else
                ComFlag = False
            End If
        End If
        If LoopTimeTxBx1.Text <> LoopTime1 Then
            ' The detection time is one register at base+2, written with a single-register preset.
            ComPort.PresetSingleRegister(0, 1, CntrlLoopAddr1 + 2, 500)
            ComPort.Register(0, 0) = LoopTimeTxBx1.Text
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then
            Else
                ComFlag = False
            End If
        End If
        If LoopDevTxBx2.Text <> LoopDev2 Then
            ComPort.PresetMultipleRegisters(0, 1, CntrlLoopAddr2 + 4, 2, 500)
            ComPort.Float(0, 0) = LoopDevTxBx2.Text
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then
            Else
                ComFlag = False
            End If
        End If
        If LoopTimeTxBx2.Text <> LoopTime2 Then
            ComPort.PresetSingleRegister(0, 1, CntrlLoopAddr2 + 2, 500)
            ComPort.Register(0, 0) = LoopTimeTxBx2.Text
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then
            Else
                ComFlag = False
            End If
        End If
        If LoopDevTxBx3.Text <> LoopDev3 Then
            ComPort.PresetMultipleRegisters(0, 1, CntrlLoopAddr3 + 4, 2, 500)
            ComPort.Float(0, 0) = LoopDevTxBx3.Text
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then
            Else
                ComFlag = False
            End If
        End If
        If LoopTimeTxBx3.Text <> LoopTime3 Then
            ComPort.PresetSingleRegister(0, 1, CntrlLoopAddr3 + 2, 500)
            ComPort.Register(0, 0) = LoopTimeTxBx3.Text
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then
            Else
                ComFlag = False
            End If
        End If
        If LoopDevTxBx4.Text <> LoopDev4 Then
            ComPort.PresetMultipleRegisters(0, 1, CntrlLoopAddr4 + 4, 2, 500)
            ComPort.Float(0, 0) = LoopDevTxBx4.Text
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then
            Else
                ComFlag = False
            End If
        End If
        If LoopTimeTxBx4.Text <> LoopTime4 Then
            ComPort.PresetSingleRegister(0, 1, CntrlLoopAddr4 + 2, 500)
            ComPort.Register(0, 0) = LoopTimeTxBx4.Text
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then
            Else
                ComFlag = False
            End If
        End If
        ' The file is stored in the ProcessView\Settings folder under the common application data
        ' folder, named by FileName. The message box reports the result of File1.SaveXML.
        If File1.SaveXML(System.IO.Path.Combine(System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings"), FileName), SetupInfoTemp, GetType(SetupInfo)) = True Then
            MessageBox.Show("Settings Saved")
        Else
            MessageBox.Show("Save Error")
        End If
        ' The form closes even after a save error, so changes to SetupInfoTemp then exist only in
        ' the object, not on disk.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes the loop's enable word at once rather than waiting for Return: 106 when checked, or
    ''' 59 when cleared, the value Load reads as disabled. Polling handle 165, which watches
    ''' ControlMain.OpenLoopAddr1, is turned on or off to match before the write.
    ''' </summary>
    Private Sub OpenLoopEnableCkBx1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLoopEnableCkBx1.CheckedChanged
        Dim i As Int16 = 0
        If OpenLoopEnableCkBx1.Checked = True Then
            i = 106
            ComPort.UpdateEnable(165)
        Else
            i = 59
            ComPort.UpdateDisable(165)
        End If
        ' This is a single-register preset at the loop base. The value is placed in Register(0, 0)
        ' after the preset is defined and is sent by UpdateOnce.
        ComPort.PresetSingleRegister(0, 1, CntrlLoopAddr1, 500)
        ComPort.Register(0, 0) = i
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) = True Then
        Else
            ComFlag = False
        End If
    End Sub
    ''' <summary>
    ''' Writes 129 to the register at base+8 immediately; the status label is not changed here.
    ''' </summary>
    Private Sub ClearErrorBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearErrorBtn1.Click
        ComPort.PresetSingleRegister(0, 1, CntrlLoopAddr1 + 8, 500)
        ComPort.Register(0, 0) = 129
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) = True Then
        Else
            ComFlag = False
        End If
    End Sub
    ''' <summary>
    ''' Runs when focus leaves the box. Text that Single.TryParse rejects, including an empty box,
    ''' is replaced by the last value read from the controller, so Return sees no change for this
    ''' loop. Valid text is left as typed.
    ''' </summary>
    Private Sub LoopDevTxBx1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoopDevTxBx1.Validated
        Dim outval As Single = 0
        If Single.TryParse(LoopDevTxBx1.Text, outval) = False Then
            LoopDevTxBx1.Text = LoopDev1
            MessageBox.Show("Incorrect Number format!")
        Else
        End If
    End Sub
    ''' <summary>
    ''' Same as loop 1, with base CntrlLoopAddr2 and polling handle 166.
    ''' </summary>
    Private Sub OpenLoopEnableCkBx2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLoopEnableCkBx2.CheckedChanged
        Dim i As Int16 = 0
        If OpenLoopEnableCkBx2.Checked = True Then
            i = 106
            ComPort.UpdateEnable(166)
        Else
            i = 59
            ComPort.UpdateDisable(166)
        End If
        ComPort.PresetSingleRegister(0, 1, CntrlLoopAddr2, 500)
        ComPort.Register(0, 0) = i
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) = True Then
        Else
            ComFlag = False
        End If
    End Sub
    ''' <summary>
    ''' Same as loop 1, with base CntrlLoopAddr3 and polling handle 167.
    ''' </summary>
    Private Sub OpenLoopEnableCkBx3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLoopEnableCkBx3.CheckedChanged
        Dim i As Int16 = 0
        If OpenLoopEnableCkBx3.Checked = True Then
            i = 106
            ComPort.UpdateEnable(167)
        Else
            i = 59
            ComPort.UpdateDisable(167)
        End If
        ComPort.PresetSingleRegister(0, 1, CntrlLoopAddr3, 500)
        ComPort.Register(0, 0) = i
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) = True Then
        Else
            ComFlag = False
        End If
    End Sub
    ''' <summary>
    ''' Same as loop 1, with base CntrlLoopAddr4 and polling handle 168.
    ''' </summary>
    Private Sub OpenLoopEnableCkBx4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLoopEnableCkBx4.CheckedChanged
        Dim i As Int16 = 0
        If OpenLoopEnableCkBx4.Checked = True Then
            i = 106
            ComPort.UpdateEnable(168)
        Else
            i = 59
            ComPort.UpdateDisable(168)
        End If
        ComPort.PresetSingleRegister(0, 1, CntrlLoopAddr4, 500)
        ComPort.Register(0, 0) = i
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) = True Then
        Else
            ComFlag = False
        End If
    End Sub
    ''' <summary>
    ''' Sets both the live flag on ControlMain and the setup value; the setup value reaches disk
    ''' only when Return saves SetupInfoTemp.
    ''' </summary>
    Private Sub PCAlarmCkBx1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCAlarmCkBx1.CheckedChanged
        If PCAlarmCkBx1.Checked = True Then
            ControlMain.OpenLoopAlarm1 = True
            SetupInfoTemp.OpenLoopAlarmPC1 = True
        Else
            ControlMain.OpenLoopAlarm1 = False
            SetupInfoTemp.OpenLoopAlarmPC1 = False
        End If
    End Sub
    ''' <summary>
    ''' Loop 2 version of the PC alarm toggle, using OpenLoopAlarm2 and OpenLoopAlarmPC2.
    ''' </summary>
    Private Sub PCAlarmCkBx2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCAlarmCkBx2.CheckedChanged
        If PCAlarmCkBx2.Checked = True Then
            ControlMain.OpenLoopAlarm2 = True
            SetupInfoTemp.OpenLoopAlarmPC2 = True
        Else
            ControlMain.OpenLoopAlarm2 = False
            SetupInfoTemp.OpenLoopAlarmPC2 = False
        End If
    End Sub
    Private Sub PCAlarmCkBx3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCAlarmCkBx3.CheckedChanged
        If PCAlarmCkBx3.Checked = True Then
            ControlMain.OpenLoopAlarm3 = True
            SetupInfoTemp.OpenLoopAlarmPC3 = True
        Else
            ControlMain.OpenLoopAlarm3 = False
            SetupInfoTemp.OpenLoopAlarmPC3 = False
        End If
    End Sub
    Private Sub PCAlarmCkBx4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCAlarmCkBx4.CheckedChanged
        If PCAlarmCkBx4.Checked = True Then
            ControlMain.OpenLoopAlarm4 = True
            SetupInfoTemp.OpenLoopAlarmPC4 = True
        Else
            ControlMain.OpenLoopAlarm4 = False
            SetupInfoTemp.OpenLoopAlarmPC4 = False
        End If
    End Sub
    ''' <summary>
    ''' The text is parsed as a Single, so the check rejects letters or an empty box but accepts
    ''' decimal text. On rejection, the last time read from the controller is restored.
    ''' </summary>
    Private Sub LoopTimeTxBx1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoopTimeTxBx1.Validated
        Dim outval As Single = 0
        If Single.TryParse(LoopTimeTxBx1.Text, outval) = False Then
            LoopTimeTxBx1.Text = LoopTime1
            MessageBox.Show("Incorrect Number format!")
        Else
        End If
    End Sub
    Private Sub LoopTimeTxBx2_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoopTimeTxBx2.Validated
        Dim outval As Single = 0
        If Single.TryParse(LoopTimeTxBx2.Text, outval) = False Then
            LoopTimeTxBx2.Text = LoopTime2
            MessageBox.Show("Incorrect Number format!")
        Else
        End If
    End Sub
    Private Sub LoopTimeTxBx3_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoopTimeTxBx3.Validated
        Dim outval As Single = 0
        If Single.TryParse(LoopTimeTxBx3.Text, outval) = False Then
            LoopTimeTxBx3.Text = LoopTime3
            MessageBox.Show("Incorrect Number format!")
        Else
        End If
    End Sub
    Private Sub LoopTimeTxBx4_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoopTimeTxBx4.Validated
        Dim outval As Single = 0
        If Single.TryParse(LoopTimeTxBx4.Text, outval) = False Then
            LoopTimeTxBx4.Text = LoopTime4
            MessageBox.Show("Incorrect Number format!")
        Else
        End If
    End Sub
    ''' <summary>
    ''' Loop 2 deviation check; rejected text reverts to LoopDev2, so Return skips the deviation
    ''' write for this loop.
    ''' </summary>
    Private Sub LoopDevTxBx2_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoopDevTxBx2.Validated
        Dim outval As Single = 0
        If Single.TryParse(LoopDevTxBx2.Text, outval) = False Then
            LoopDevTxBx2.Text = LoopDev2
            MessageBox.Show("Incorrect Number format!")
        Else
        End If
    End Sub
    Private Sub LoopDevTxBx3_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoopDevTxBx3.Validated
        Dim outval As Single = 0
        If Single.TryParse(LoopDevTxBx3.Text, outval) = False Then
            LoopDevTxBx3.Text = LoopDev3
            MessageBox.Show("Incorrect Number format!")
        Else
        End If
    End Sub
    Private Sub LoopDevTxBx4_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoopDevTxBx4.Validated
        Dim outval As Single = 0
        If Single.TryParse(LoopDevTxBx4.Text, outval) = False Then
            LoopDevTxBx4.Text = LoopDev4
            MessageBox.Show("Incorrect Number format!")
        Else
        End If
    End Sub
    ''' <summary>
    ''' Loop 2 version of the clear-error write, at CntrlLoopAddr2 + 8.
    ''' </summary>
    Private Sub ClearErrorBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearErrorBtn2.Click
        ComPort.PresetSingleRegister(0, 1, CntrlLoopAddr2 + 8, 500)
        ComPort.Register(0, 0) = 129
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) = True Then
        Else
            ComFlag = False
        End If
    End Sub
    Private Sub ClearErrorBtn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearErrorBtn3.Click
        ComPort.PresetSingleRegister(0, 1, CntrlLoopAddr3 + 8, 500)
        ComPort.Register(0, 0) = 129
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) = True Then
        Else
            ComFlag = False
        End If
    End Sub
    Private Sub ClearErrorBtn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearErrorBtn4.Click
        ComPort.PresetSingleRegister(0, 1, CntrlLoopAddr4 + 8, 500)
        ComPort.Register(0, 0) = 129
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) = True Then
        Else
            ComFlag = False
        End If
    End Sub
    ''' <summary>
    ''' Runs once from Load. It shows or hides each tab from the LoopN flags, picks register bases
    ''' and tab titles from WELVIMEXConfig, and finally sets up polling handles 165 to 168 on the
    ''' ControlMain addresses. The parameter shadows the field of the same name; Load passes that
    ''' field in, so both refer to the same object.
    ''' </summary>
    Private Sub SetAddresses(ByVal SetupInfoTemp As SetupInfo)
        If SetupInfoTemp.Loop1 = "YES" Then
            OpenLoopGrpBx1.Visible = True
        Else
            OpenLoopGrpBx1.Visible = False
        End If
        If SetupInfoTemp.Loop2 = "YES" Then
            OpenLoopGrpBx2.Visible = True
        Else
            OpenLoopGrpBx2.Visible = False
        End If
        If SetupInfoTemp.Loop3 = "YES" Then
            OpenLoopGrpBx3.Visible = True
        Else
            OpenLoopGrpBx3.Visible = False
        End If
        If SetupInfoTemp.Loop4 = "YES" Then
            OpenLoopGrpBx4.Visible = True
        Else
            OpenLoopGrpBx4.Visible = False
        End If
        ' Each ControlMain.OpenLoopAddr is its loop base plus 6; for example, base 2762 gives 2768
        ' and base 4024 gives 4030. Cascade loops use bases 4024 and 4224, and control loops use
        ' 2762, 2922, 3082 and 3242, filled in order. Tab numbers therefore need not match the
        ' zone names in the titles: in case "7", tab 2 is titled from ZoneName3.
        Select Case SetupInfoTemp.WELVIMEXConfig
            Case "1" 'Zone Mode
                CntrlLoopAddr1 = 2762
                OpenLoopGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                ControlMain.OpenLoopAddr1 = 2768
            Case "2"
                CntrlLoopAddr1 = 2762
                OpenLoopGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                CntrlLoopAddr2 = 2922
                OpenLoopGrpBx2.Text = SetupInfoTemp.ZoneName2 & " Control Loop"
                ControlMain.OpenLoopAddr1 = 2768
                ControlMain.OpenLoopAddr2 = 2928
            Case "3"
                CntrlLoopAddr1 = 2762
                OpenLoopGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                CntrlLoopAddr2 = 2922
                OpenLoopGrpBx2.Text = SetupInfoTemp.ZoneName2 & " Control Loop"
                CntrlLoopAddr3 = 3082
                OpenLoopGrpBx3.Text = SetupInfoTemp.ZoneName3 & " Control Loop"
                ControlMain.OpenLoopAddr1 = 2768
                ControlMain.OpenLoopAddr2 = 2928
                ControlMain.OpenLoopAddr3 = 3088
            Case "4"
                CntrlLoopAddr1 = 2762
                OpenLoopGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                CntrlLoopAddr2 = 2922
                OpenLoopGrpBx2.Text = SetupInfoTemp.ZoneName2 & " Control Loop"
                CntrlLoopAddr3 = 3082
                OpenLoopGrpBx3.Text = SetupInfoTemp.ZoneName3 & " Control Loop"
                CntrlLoopAddr4 = 3242
                OpenLoopGrpBx4.Text = SetupInfoTemp.ZoneName4 & " Control Loop"
                ControlMain.OpenLoopAddr1 = 2768
                ControlMain.OpenLoopAddr2 = 2928
                ControlMain.OpenLoopAddr3 = 3088
                ControlMain.OpenLoopAddr4 = 3248
            ' Nothing is assigned here, so the loop bases keep their earlier values and the
            ' ControlMain addresses keep whatever they already hold.
            Case "5" 'Non-Zone Mode
                'No loops
            Case "6"
                CntrlLoopAddr1 = 4024
                OpenLoopGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                ControlMain.OpenLoopAddr1 = 4030
            Case "7"
                CntrlLoopAddr1 = 4024
                OpenLoopGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                CntrlLoopAddr2 = 2762
                OpenLoopGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Control Loop"
                ControlMain.OpenLoopAddr1 = 4030
                ControlMain.OpenLoopAddr2 = 2768
            Case "8"
                CntrlLoopAddr1 = 4024
                OpenLoopGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                CntrlLoopAddr2 = 2762
                OpenLoopGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Control Loop"
                CntrlLoopAddr3 = 2922
                OpenLoopGrpBx3.Text = SetupInfoTemp.ZoneName4 & " Control Loop"
                ControlMain.OpenLoopAddr1 = 4030
                ControlMain.OpenLoopAddr2 = 2768
                ControlMain.OpenLoopAddr3 = 2928
            Case "9"
                CntrlLoopAddr1 = 4024
                OpenLoopGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                CntrlLoopAddr2 = 2762
                OpenLoopGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Control Loop"
                CntrlLoopAddr3 = 2922
                OpenLoopGrpBx3.Text = SetupInfoTemp.ZoneName4 & " Control Loop"
                CntrlLoopAddr4 = 3082
                OpenLoopGrpBx4.Text = SetupInfoTemp.ZoneName5 & " Control Loop"
                ControlMain.OpenLoopAddr1 = 4030
                ControlMain.OpenLoopAddr2 = 2768
                ControlMain.OpenLoopAddr3 = 2928
                ControlMain.OpenLoopAddr4 = 3088
            ' Cases "A" to "C" start with two cascade loops, then add control loops starting at
            ' base 2762.
            Case "A"
                CntrlLoopAddr1 = 4024
                OpenLoopGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                CntrlLoopAddr2 = 4224
                OpenLoopGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Cascade Loop"
                'No 3rd Loop
                ControlMain.OpenLoopAddr1 = 4030
                ControlMain.OpenLoopAddr2 = 4230
            Case "B"
                CntrlLoopAddr1 = 4024
                OpenLoopGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                CntrlLoopAddr2 = 4224
                OpenLoopGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Cascade Loop"
                CntrlLoopAddr3 = 2762
                OpenLoopGrpBx3.Text = SetupInfoTemp.ZoneName5 & " Control Loop"
                ControlMain.OpenLoopAddr1 = 4030
                ControlMain.OpenLoopAddr2 = 4230
                ControlMain.OpenLoopAddr3 = 2768
            Case "C"
                CntrlLoopAddr1 = 4024
                OpenLoopGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                CntrlLoopAddr2 = 4224
                OpenLoopGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Cascade Loop"
                CntrlLoopAddr3 = 2762
                OpenLoopGrpBx3.Text = SetupInfoTemp.ZoneName5 & " Control Loop"
                CntrlLoopAddr4 = 2922
                OpenLoopGrpBx4.Text = SetupInfoTemp.ZoneName6 & " Control Loop"
                ControlMain.OpenLoopAddr1 = 4030
                ControlMain.OpenLoopAddr2 = 4230
                ControlMain.OpenLoopAddr3 = 2768
                ControlMain.OpenLoopAddr4 = 2928
        End Select
        ' Each of handles 165 to 168 polls one register at its ControlMain open-loop address at
        ' MainStartup.UpdateRate1. Load and the enable checkboxes then switch each handle's
        ' updates on or off.
        ComPort.ReadHoldingRegisters(165, 1, ControlMain.OpenLoopAddr1, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(166, 1, ControlMain.OpenLoopAddr2, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(167, 1, ControlMain.OpenLoopAddr3, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(168, 1, ControlMain.OpenLoopAddr4, 1, MainStartup.UpdateRate1)
    End Sub
    ''' <summary>
    ''' Clears only the four OpenLoopAlarmEnable flags on ControlMain. The PC alarm checkboxes,
    ''' SetupInfoTemp and the controller registers are left unchanged, so nothing from this click is
    ''' saved.
    ''' </summary>
    Private Sub AlmSilenceBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlmSilenceBtn.Click
        ControlMain.OpenLoopAlarmEnable1 = False
        ControlMain.OpenLoopAlarmEnable2 = False
        ControlMain.OpenLoopAlarmEnable3 = False
        ControlMain.OpenLoopAlarmEnable4 = False
    End Sub
End Class
