Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Text.Encoding
Imports System.Net
Imports System.Net.Sockets
Imports System.Net.NetworkInformation
Imports AxMBAXPLib
Imports System.Threading
Imports Nancy.Routing

Partial Public Class Setup
    Inherits Form
    ' This file contains the Form IP address scanning code
    Private Sub WELVIMEXScanTimer_Tick(sender As Object, e As EventArgs) Handles WELVIMEXScanTimer.Tick
        ' The handler is detached so that setting SelectedIndex on IPAddressLstBx during this tick
        ' does not run IPAddressLstBx_SelectedIndexChanged. It is attached again in the Finally
        ' block, which runs on every way out of the Try, including the early Exit Sub and Return
        ' statements.
        RemoveHandler IPAddressLstBx.SelectedIndexChanged, AddressOf IPAddressLstBx_SelectedIndexChanged
        Try
            ' ScanIP start with WELVIMEX #.  Timer fires every 5 seconds, WELVIMEX's have 10 seconds to respond to scan
            Dim Subnet As String = "0"   '"0" will cause 255.255.255.0
            Dim arrIP(6) As String
            Dim Mark() As String = Subnet.Split(".")
            Dim Scaninterval As String = ""
            Dim WELVIMEX_Next_Num As Int16 = 0
            ' Dynamic sizing of Scan List for # of F4Ts setup in settings
            'Gets the row number of last WELVIMEX scan list entry
            If MainStartup.DataGridView1 IsNot Nothing Then
                ' Both counters start at the grid's row count plus one. For example, 3 rows give
                ' 4. The loop below replaces them only if it finds a free settings file number.
                Dim WELVIMEX_Last_Entry As Int16 = CType(MainStartup.DataGridView1.RowCount + 1, Short)  ' DataGridView doesn't include a column header row in the count
                WELVIMEX_Next_Num = CType(MainStartup.DataGridView1.RowCount + 1, Short)

                Dim Check_Settings As Boolean = False
                ' The settings folder is under the machine-wide application data folder, so every
                ' user of the machine sees the same SettingsWELVIMEX files.
                Dim path As String = System.IO.Path.Combine(
                    Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                    "ProcessView\Settings")

                'start searching for IP address and RS232 connections
                ScanLbl1.Visible = False
                Dim Scan_Number As Integer  ' keeps track of highest WELVIMEX Name number available on list
                ' This finds the lowest free slot from 1 to 50. For example, if SettingsWELVIMEX1.XML
                ' and SettingsWELVIMEX2.XML exist and SettingsWELVIMEX3.XML does not, the loop stops at 3.
                ' If all 50 files exist, Check_Settings stays False and WELVIMEX_Next_Num keeps the
                ' row-count value.
                For Scan_Number = 1 To 50
                    Try
                        ' A failure while checking one file number is swallowed and the loop moves
                        ' on to the next number, so an unreadable path cannot stop the search.
                        If Not IO.File.Exists(IO.Path.Combine(path, $"SettingsWELVIMEX{Scan_Number}.XML")) Then
                            WELVIMEX_Next_Num = CType(Scan_Number, Int16)
                            WELVIMEX_Last_Entry = CType(Scan_Number, Int16)
                            Check_Settings = True
                            Exit For
                        End If
                    Catch ex As Exception

                    End Try
                Next
                ' "Setup.Used" is the form or Setup more specifically it is not this specific form.
                ' It is a form the user is going to be working with see code setting "Used" below .
                Dim FileName As String
                ' A new slot is claimed only when the search above found a free file number.
                If Check_Settings Then
                    Try
                        FileName = CStr(WELVIMEX_Next_Num)
                        ' The chosen number travels to SelectForm.Used as a string, along with
                        ' this form's settings objects and child forms.
                        SelectForm.Used(FileName, ControlMain, ComPort, SetupInfoTemp, Control, Me.Alarm1, Me.Alarm2, Scaninterval, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
                        ' FileName is converted back after the call. If its text is not a valid
                        ' Int16, CType throws and the empty Catch leaves WELVIMEX_Next_Num at the
                        ' number the search found.
                        WELVIMEX_Next_Num = CType(FileName, Int16)
                    Catch ex As Exception

                    End Try
                End If
                Check_Settings = False
                ' When IPLbl1F's text is exactly "Label4", the tick returns after the slot
                ' reservation and before any scan. The handler is still reattached by the Finally block.
                If IPLbl1F?.Text = "Label4" Then
                    'discovery already done just return
                    Exit Sub
                End If

                'This logic we will try not to loop
                Try
                    ' Any exception from the licensing call is swallowed, so scanning goes on
                    ' whether or not it succeeds.
                    ComPort.LicenseKey("YOUR-LICENSE-KEY")
                Catch ex As Exception

                End Try
                'This code scans for IP addresses and RS232 connections
                'Code mod 1.6.22.7 no need to find the IP of all F4Ts every time found address should already be on binding list
                If IPAddressLstBx Is Nothing OrElse IPAddressLstBx.IsDisposed Then
                    ' This guard comes after the slot reservation, so a disposed list box still
                    ' allows the settings slot to be claimed on this tick.
                    Return
                End If
                ' Each address label is paired with its text, read once here. A label that is
                ' Nothing gets an empty string, so the filter below skips it without a null check
                ' on the text.
                Dim checks = New List(Of Tuple(Of Label, String)) From {
                    Tuple.Create(IPLbl1F, If(IPLbl1F?.Text, "")),
                    Tuple.Create(IPLbl2F, If(IPLbl2F?.Text, "")),
                    Tuple.Create(IPLbl3F, If(IPLbl3F?.Text, "")),
                    Tuple.Create(IPLbl4F, If(IPLbl4F?.Text, "")),
                    Tuple.Create(IPLbl5F, If(IPLbl5F?.Text, "")),
                    Tuple.Create(IPLbl6F, If(IPLbl6F?.Text, ""))
                    }
                Dim uniqIPs = New List(Of String)()
                For i = 0 To checks.Count - 1
                    Dim lbl = checks(i).Item1
                    Dim val = checks(i).Item2
                    ' Only visible labels that hold text other than blank or "0" become scan
                    ' candidates.
                    If lbl IsNot Nothing AndAlso lbl.Visible AndAlso Not String.IsNullOrWhiteSpace(val) AndAlso val <> "0" Then
                        Dim parsed As System.Net.IPAddress
                        Try
                            ' Text that does not parse as an IP address, or that parses to a
                            ' non-IPv4 address, is skipped. Only IPv4 addresses go on to the
                            ' duplicate check.
                            parsed = System.Net.IPAddress.Parse(val)
                            If parsed.AddressFamily <> System.Net.Sockets.AddressFamily.InterNetwork Then
                                Continue For
                            End If
                        Catch ex As Exception
                            Continue For
                        End Try
                        Dim addFlag = True
                        ' This removes duplicates by comparing with IPEqual rather than plain
                        ' string equality. The first label holding a given address wins and label
                        ' order is kept. For example, two labels with the same address yield one
                        ' scan.
                        For Each uniq In uniqIPs
                            If CBool(IPEqual(uniq, val)) Then
                                addFlag = False
                                Exit For
                            End If
                        Next
                        If addFlag Then
                            uniqIPs.Add(val)
                        End If
                    End If
                Next
                If uniqIPs.Count > 0 Then
                    ' The scan state is reset once per tick, before any address is handed to
                    ' ScanIP. No reset happens when there are no candidates.
                    ScanIP.ResetScanState()
                    For Each uniqIP In uniqIPs
                        ' ScanAlreadyComplete is checked before each address, so once it reports
                        ' True the remaining addresses on this tick are not passed to Adresses. A
                        ' failure on one address is swallowed and the next one is tried.
                        If Not ScanIP.ScanAlreadyComplete Then
                            Try
                                ScanIP.Adresses(uniqIP)
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                End If
                ' The screen is updated only if at least one address label is visible. Otherwise
                ' the progress bar and messages are left as they are and the timer keeps ticking.
                If checks.Any(Function(lbl) lbl.Item1 IsNot Nothing AndAlso lbl.Item1.Visible) Then
                    ScanProgressBar.Visible = False
                    ' Once an address has been found, the timer is switched off, so later ticks do
                    ' not rescan or override the user's choice.
                    If IPfoundFlag Then
                        WELVIMEXScanTimer.Enabled = False
                        ScanLbl1.ForeColor = Color.Green
                        IPAddressLstBx.Visible = True
                        ListBoxFlag = True
                        ' With exactly one entry it is selected automatically. Because the change
                        ' handler is detached, this selection does not raise the selection-change
                        ' logic.
                        If IPAddressLstBx.Items.Count = 1 Then 'If 1 WELVIMEX discovered
                            Try
                                IPAddressLstBx.SelectedIndex = 0
                                ScanLbl1.Text = "WELVIMEX Discovered On Network:"
                            Catch ex As Exception
                            End Try
                        Else ' More than 1 WELVIMEX discovered
                            Try
                                ' Any count other than one, including zero, clears the selection
                                ' so the user has to pick an entry.
                                IPAddressLstBx.SelectedIndex = -1
                                ScanLbl1.Text = "Multiple WELVIMEX's Discovered" & vbCrLf & "Choose An WELVIMEX to Add:"
                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        ' With nothing found, the list and the connection indicators are hidden
                        ' and a red message is shown. The timer stays enabled, so the next tick
                        ' scans again.
                        IPAddressLstBx.Visible = False
                        ScanLbl1.Visible = True
                        ScanLbl1.Text = "No WELVIMEX IP Addresses found!"
                        ScanLbl1.ForeColor = Color.Red
                        ThumbsUpPxBx.Visible = False
                        ConnectLbl.Visible = False
                        If SetupTab IsNot Nothing AndAlso SetupTab.TabPages IsNot Nothing Then
                            ' Tabs 1 to 5 are disabled, capped by the tab count, while tab 0
                            ' always stays usable. For example, with 4 tabs the loop runs i = 1 to
                            ' 3. With a single tab the loop body never runs.
                            For i = 1 To Math.Min(5, SetupTab.TabPages.Count - 1)
                                Try
                                    SetupTab.TabPages(i).Enabled = False
                                Catch exTab As ArgumentOutOfRangeException
                                Catch exTab As Exception
                                End Try
                            Next
                        End If
                    End If
                End If

            End If 'DataGridView1
            ' Exit Sub inside the Try still runs the Finally block, so the handler is always
            ' reattached.
            Exit Sub
        Catch ex As Exception
            ' The exception is formatted with a timestamp and stack trace and written to the
            ' communication log, then the tick returns without rethrowing. The timer's Enabled
            ' state is left as it was.
            Dim str As String = String.Format("Exception in WELVIMEXScanTimer_Tick at {0:yyyy-MM-dd HH:mm:ss.fff}: {1}{2}Stack Trace: {3}", DateTime.Now, ex.Message, vbCrLf, ex.StackTrace)
            WriteToLog(str)
            Return
        Finally
            AddHandler IPAddressLstBx.SelectedIndexChanged, AddressOf IPAddressLstBx_SelectedIndexChanged
        End Try
    End Sub
    ''' <summary>
    ''' The discovery timer runs only while the tab titled "Communications" is selected. Leaving
    ''' that tab stops the scan.
    ''' </summary>
    Private Sub SetupTab_Selected(sender As Object, e As TabControlEventArgs) Handles SetupTab.Selected
        Dim Check As TabPage = SetupTab.SelectedTab

        If Check IsNot Nothing Then
            If Check.Text = "Communications" Then
                WELVIMEXScanTimer.Enabled = True
            Else
                WELVIMEXScanTimer.Enabled = False
            End If
        End If
        ' Communications.Init runs only the first time tab index 1 is selected. FirstTimeFlag
        ' blocks it on later visits, and StartScan is passed in as False.
        If SetupTab.SelectedIndex = 1 Then
            Dim StartScan As Boolean = False
            If FirstTimeFlag = False Then
                Communications.Init(FileName1, SetupInfoTemp, StartScan, Me, Nothing)
                FirstTimeFlag = True
            End If
        End If
    End Sub
    Private Sub Var5Type_Click(sender As Object, e As EventArgs)
        If Var5Type.Text = "Digital" Then
            Var5Type.Text = "Analog"
        Else
            Var5Type.Text = "Digital"
        End If
    End Sub
    ''' <summary>
    ''' Each click flips the label between "Digital" and "Analog". Any other text, including empty,
    ''' becomes "Digital". The other VarNType handlers below follow the same pattern.
    ''' </summary>
    Private Sub Var6Type_Click(sender As Object, e As EventArgs)
        If Var6Type.Text = "Digital" Then
            Var6Type.Text = "Analog"
        Else
            Var6Type.Text = "Digital"
        End If
    End Sub
    Private Sub Var7Type_Click(sender As Object, e As EventArgs)
        If Var7Type.Text = "Digital" Then
            Var7Type.Text = "Analog"
        Else
            Var7Type.Text = "Digital"
        End If
    End Sub
    Private Sub Var8Type_Click(sender As Object, e As EventArgs)
        If Var8Type.Text = "Digital" Then
            Var8Type.Text = "Analog"
        Else
            Var8Type.Text = "Digital"
        End If
    End Sub
    Private Sub Var9Type_Click(sender As Object, e As EventArgs)
        If Var9Type.Text = "Digital" Then
            Var9Type.Text = "Analog"
        Else
            Var9Type.Text = "Digital"
        End If
    End Sub
    Private Sub Var10Type_Click(sender As Object, e As EventArgs)
        If Var10Type.Text = "Digital" Then
            Var10Type.Text = "Analog"
        Else
            Var10Type.Text = "Digital"
        End If
    End Sub
    Private Sub Var11Type_Click(sender As Object, e As EventArgs)
        If Var11Type.Text = "Digital" Then
            Var11Type.Text = "Analog"
        Else
            Var11Type.Text = "Digital"
        End If
    End Sub
    Private Sub Var12Type_Click(sender As Object, e As EventArgs)
        If Var12Type.Text = "Digital" Then
            Var12Type.Text = "Analog"
        Else
            Var12Type.Text = "Digital"
        End If
    End Sub
    Private Sub VarButton5_Click(sender As Object, e As EventArgs)
        If VarButton5.Text = "Used" Then
            VarButton5.Text = "Not Used"
        Else
            VarButton5.Text = "Used"
        End If
    End Sub
    ''' <summary>
    ''' Each click flips the button between "Used" and "Not Used". Any other text, including empty,
    ''' becomes "Used". The other VarButton handlers follow the same pattern.
    ''' </summary>
    Private Sub VarButton6_Click(sender As Object, e As EventArgs)
        If VarButton6.Text = "Used" Then
            VarButton6.Text = "Not Used"
        Else
            VarButton6.Text = "Used"
        End If
    End Sub
    Private Sub VarButton7_Click(sender As Object, e As EventArgs)
        If VarButton7.Text = "Used" Then
            VarButton7.Text = "Not Used"
        Else
            VarButton7.Text = "Used"
        End If
    End Sub
    Private Sub VarButton8_Click(sender As Object, e As EventArgs)
        If VarButton8.Text = "Used" Then
            VarButton8.Text = "Not Used"
        Else
            VarButton8.Text = "Used"
        End If
    End Sub
    Private Sub VarButton9_Click(sender As Object, e As EventArgs)
        If VarButton9.Text = "Used" Then
            VarButton9.Text = "Not Used"
        Else
            VarButton9.Text = "Used"
        End If
    End Sub
    Private Sub VarButton10_Click(sender As Object, e As EventArgs)
        If VarButton10.Text = "Used" Then
            VarButton10.Text = "Not Used"
        Else
            VarButton10.Text = "Used"
        End If
    End Sub
    Private Sub VarButton11_Click(sender As Object, e As EventArgs)
        If VarButton11.Text = "Used" Then
            VarButton11.Text = "Not Used"
        Else
            VarButton11.Text = "Used"
        End If
    End Sub
    Private Sub VarButton12_Click(sender As Object, e As EventArgs)
        If VarButton12.Text = "Used" Then
            VarButton12.Text = "Not Used"
        Else
            VarButton12.Text = "Used"
        End If
    End Sub
    ''' <summary>
    ''' The label set for loops, inputs and events is chosen by the chamber list index. A
    ''' SelectedIndex of -1 (no selection) matches no case, so only CheckPV1PV2 runs. Each case
    ''' overwrites only the labels it names, so labels set by an earlier selection can persist.
    ''' </summary>
    Private Sub ChamberLstBx_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ChamberLstBx.SelectedIndexChanged
        Select Case ChamberLstBx.SelectedIndex
            Case 0
                LPBtn1.Text = "YES"
                LPBtn2.Text = "NO"
                LPBtn3.Text = "NO"
                LPBtn4.Text = "NO"
                ' With loop 1 in cascade, loop 1 takes an outer and inner pair and the remaining
                ' loop labels are renumbered. For example, CntrlTxBx2 shows "PV 1" instead of "PV
                ' 2".
                If LoopLbl1.Text.Contains("Cascade") Then
                    CntrlTxBx1.Text = "PV 1 Outer LP"
                    InnerTxBx1.Text = "PV 1 Inner LP"
                    CntrlTxBx2.Text = "PV 1"
                    CntrlTxBx3.Text = "PV 2"
                    CntrlTxBx4.Text = "PV 3"
                Else
                    CntrlTxBx1.Text = "PV 1"
                    CntrlTxBx2.Text = "PV 2"
                    CntrlTxBx3.Text = "PV 3"
                    CntrlTxBx4.Text = "PV 4"
                End If
                ' This runs after the loop 1 branch, so when both loops are cascade the loop 2
                ' labels win. The result is CntrlTxBx1 "PV 1 Outer LP", CntrlTxBx2 "PV 2 Outer
                ' LP", CntrlTxBx3 "PV 1" and CntrlTxBx4 "PV 2".
                If LoopLbl2.Text.Contains("Cascade") Then
                    CntrlTxBx2.Text = "PV 2 Outer LP"
                    InnerTxBx2.Text = "PV 2 Inner LP"
                    CntrlTxBx3.Text = "PV 1"
                    CntrlTxBx4.Text = "PV 2"
                End If
                EventText1.Text = "Event 1" & vbCrLf & "Output"
                EventText2.Text = "Event 2" & vbCrLf & "Output"
                EventText3.Text = "Event 3" & vbCrLf & "Output"
                EventText4.Text = "Event 4" & vbCrLf & "Output"
                EventText5.Text = "Event 5" & vbCrLf & "Output"
                EventText6.Text = "Event 6" & vbCrLf & "Output"
                SlotTxBx11.Text = "Slot 1 Input 1"
                SlotTxBx21.Text = "Slot 2 Input 1"
                SlotTxBx31.Text = "Slot 3 Input 1"
                SlotTxBx41.Text = "Slot 4 Input 1"
                SlotTxBx51.Text = "Slot 5 Input 1"
            Case 1
                If LoopLbl1.Text.Contains("Cascade") Then
                    LPBtn1.Text = "YES"
                    LPBtn2.Text = "NO"
                    LPBtn3.Text = "NO"
                    LPBtn4.Text = "NO"
                    SlotTxBx11.Text = "Air Temp"
                    SlotTxBx51.Text = "Product Temp"
                    SlotTxBx31.Text = "Slot 3 Input 1"
                    SlotTxBx41.Text = "Slot 4 Input 1"
                    SlotTxBx21.Text = "Slot 2 Input 1"
                    CntrlTxBx1.Text = "Product Temp"
                    InnerTxBx1.Text = "Air Temp"
                    EventText2.Text = "BOOST COOL"
                    EventText3.Text = "AMB LOCK ON"
                    EventText5.Text = "DRY AIR PURGE"
                    EventText6.Text = "GN2 PURGE"
                    OutButton1.Text = "Used"
                    OutButton2.Text = "Used"
                    OutButton3.Text = "Used"
                    OutButton4.Text = "Used"
                    OutButton5.Text = "Used"
                    OutButton6.Text = "Used"
                    CntrlUnitLbl1.Text = PV1UnitsTxBx.Text
                Else
                    LPBtn1.Text = "YES"
                    LPBtn2.Text = "NO"
                    LPBtn3.Text = "NO"
                    LPBtn4.Text = "NO"
                    CntrlTxBx1.Text = "Air Temp"
                    InnerTxBx1.Text = "PV 1 Inner LP"
                    SlotTxBx11.Text = "Air Temp"
                    SlotTxBx21.Text = "Slot 2 Input 1"
                    SlotTxBx31.Text = "Slot 3 Input 1"
                    SlotTxBx41.Text = "Slot 4 Input 1"
                    SlotTxBx51.Text = "Slot 5 Input 1"
                    EventText1.Text = "BOOST COOL"
                    EventText2.Text = "GAS PURGE"
                    EventText3.Text = "BOOST HEAT"
                    CntrlUnitLbl1.Text = PV1UnitsTxBx.Text
                End If
                ' Slot 2's label is made visible before the humidity check, so it shows whether or
                ' not humidity is enabled.
                SlotTxBx21.Visible = True
                ' Humidity is applied last, so it replaces earlier labels. In the non-cascade
                ' branch, EventText1 changes from "BOOST COOL" to "RH ENABLE", slot 2 becomes
                ' "Humidity" and loop 2 is turned on with RH units.
                If SlotCkBx21.Checked Then
                    If LoopLbl1.Text.Contains("Cascade") Then
                        CntrlTxBx2.Text = "Humidity"
                        LPBtn2.Text = "YES"
                        CntrlUnitLbl2.Text = " % RH"
                    Else
                        CntrlTxBx2.Text = "Humidity"
                        LPBtn2.Text = "YES"
                        CntrlUnitLbl2.Text = " % RH"
                    End If
                    SlotTxBx21.Text = "Humidity"
                    EventText1.Text = "RH ENABLE"
                    EventText4.Text = "DEHUMID AIR"
                End If
            Case 2
                If LoopLbl1.Text.Contains("Cascade") Then
                    LPBtn1.Text = "YES"
                    LPBtn2.Text = "NO"
                    LPBtn3.Text = "NO"
                    LPBtn4.Text = "NO"
                    SlotTxBx11.Text = "Air Temp"
                    SlotTxBx51.Text = "Product Temp"
                    SlotTxBx21.Text = "Slot 2 Input 1"
                    SlotTxBx31.Text = "Slot 3 Input 1"
                    SlotTxBx41.Text = "Slot 4 Input 1"
                    CntrlTxBx1.Text = "Product Temp"
                    InnerTxBx1.Text = "Air Temp"
                    CntrlUnitLbl1.Text = PV1UnitsTxBx.Text
                Else
                    LPBtn1.Text = "YES"
                    LPBtn2.Text = "NO"
                    LPBtn3.Text = "NO"
                    LPBtn4.Text = "NO"
                    CntrlTxBx1.Text = "Air Temp"
                    SlotTxBx11.Text = "Air Temp"
                    SlotTxBx21.Text = "Slot 2 Input 1"
                    SlotTxBx31.Text = "Slot 3 Input 1"
                    SlotTxBx41.Text = "Slot 4 Input 1"
                    SlotTxBx51.Text = "Slot 5 Input 1"
                    CntrlUnitLbl1.Text = PV1UnitsTxBx.Text
                End If
                ' The trace oxygen label is applied after both branches have reset slot 4, so it
                ' only appears when that input's label is visible.
                If SlotTxBx41.Visible = True Then
                    SlotTxBx41.Text = "Trace Oxygen"
                End If
            Case 3
                ' All loops start off. Each loop is turned on only if its setpoint label reports a
                ' connection, so a disconnected loop stays "NO".
                LPBtn1.Text = "NO"
                LPBtn2.Text = "NO"
                LPBtn3.Text = "NO"
                LPBtn4.Text = "NO"
                If SPLbl1.Text.Contains("is connected") Then
                    LPBtn1.Text = "YES"
                    CntrlTxBx1.Text = "Air Temp"
                    SlotTxBx11.Text = "Air Temp"
                    LP1CkBx.Checked = True
                    CntrlUnitLbl1.Text = PV1UnitsTxBx.Text
                End If
                If SPLbl2.Text.Contains("is connected") Then
                    LPBtn2.Text = "YES"
                    CntrlTxBx2.Text = "Air Temp"
                    ' A connection on loop 2 also labels slot 1 as air temperature, the same input
                    ' that loop 1 uses.
                    SlotTxBx11.Text = "Air Temp"
                    LP2CkBx.Checked = True
                    CntrlUnitLbl2.Text = PV2UnitsTxBx.Text
                End If
                If SPLbl3.Text.Contains("is connected") Then
                    LPBtn3.Text = "YES"
                    CntrlTxBx3.Text = "Humidity"
                    SlotTxBx21.Text = "Humidity"
                    LP3CkBx.Checked = True
                    CntrlUnitLbl3.Text = " %RH"
                End If
                ' The loop 1 unit label is copied from PV1 units whether or not loop 1 is
                ' connected.
                CntrlUnitLbl1.Text = PV1UnitsTxBx.Text
                ' When slot 2's label is visible, it is forced to "Humidity" even if SP3 is not
                ' connected, and slots 3 to 5 are reset to their default names.
                If SlotTxBx21.Visible = True Then
                    SlotTxBx21.Text = "Humidity"
                    SlotTxBx31.Text = "Slot 3 Input 1"
                    SlotTxBx41.Text = "Slot 4 Input 1"
                    SlotTxBx51.Text = "Slot 5 Input 1"

                End If
            Case 4
                LPBtn1.Text = "YES"
                LPBtn2.Text = "NO"
                LPBtn3.Text = "NO"
                LPBtn4.Text = "NO"
                CntrlTxBx1.Text = "Air Temp"
                SlotTxBx11.Text = "Air Temp"
                SlotTxBx21.Text = "Slot 2 Input 1"
                SlotTxBx31.Text = "Slot 3 Input 1"
                SlotTxBx41.Text = "Slot 4 Input 1"
                SlotTxBx51.Text = "Slot 5 Input 1"
                ' For this chamber type, humidity is read from slot 4. When that label is visible,
                ' loop 2 is turned on as humidity with RH units.
                If SlotTxBx41.Visible = True Then
                    SlotTxBx41.Text = "Humidity"
                    LPBtn2.Text = "YES"
                    CntrlTxBx2.Text = "Humidity"
                    CntrlUnitLbl2.Text = " %RH"
                End If
            Case 5
                If LoopLbl1.Text.Contains("Cascade") Then
                    LPBtn1.Text = "YES"
                    LPBtn2.Text = "NO"
                    LPBtn3.Text = "NO"
                    LPBtn4.Text = "NO"
                    SlotTxBx11.Text = "Air Temp"
                    ' In cascade mode the product temperature comes from slot 3, not slot 5 as in
                    ' the other cascade cases.
                    SlotTxBx31.Text = "Product Temp"
                    SlotTxBx21.Text = "Slot 2 Input 1"
                    SlotTxBx41.Text = "Slot 4 Input 1"
                    SlotTxBx51.Text = "Slot 5 Input 1"
                    CntrlTxBx1.Text = "Product Temp"
                    InnerTxBx1.Text = "Air Temp"
                    CntrlUnitLbl1.Text = PV1UnitsTxBx.Text
                Else
                    LPBtn1.Text = "YES"
                    LPBtn2.Text = "NO"
                    LPBtn3.Text = "NO"
                    LPBtn4.Text = "NO"
                    CntrlTxBx1.Text = "Air Temp"
                    SlotTxBx11.Text = "Air Temp"
                    SlotTxBx31.Text = "Slot 3 Input 1"
                    SlotTxBx21.Text = "Slot 2 Input 1"
                    SlotTxBx41.Text = "Slot 4 Input 1"
                    SlotTxBx51.Text = "Slot 5 Input 1"
                    CntrlUnitLbl1.Text = PV1UnitsTxBx.Text
                End If
                ' When slot 2's label is visible, loop 2 becomes humidity. This overrides the
                ' "Slot 2 Input 1" text set just above.
                If SlotTxBx21.Visible = True Then
                    CntrlTxBx2.Text = "Humidity"
                    SlotTxBx21.Text = "Humidity"
                    LPBtn2.Text = "YES"
                    CntrlUnitLbl2.Text = " %RH"
                End If
        End Select
        ' CheckPV1PV2 runs after every selection change, once all labels for the chosen case are
        ' in place.
        CheckPV1PV2()
    End Sub
    ''' <summary>
    ''' The click flips the loop 1 button. Only a change to "NO" has side effects; turning it to
    ''' "YES" clears nothing.
    ''' </summary>
    Private Sub LPBtn1_Click(sender As Object, e As EventArgs) Handles LPBtn1.Click
        If LPBtn1.Text = "YES" Then
            LPBtn1.Text = "NO"
        Else
            LPBtn1.Text = "YES"
        End If
        If LPBtn1.Text = "NO" Then
            ' The PV name to clear is chosen from SPLbl1's text, which includes a line break
            ' before "to SPn". For example, "is connected" + CrLf + "to SP2" clears PV2Name in the
            ' temporary settings and PV2Title on the main control.
            If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP1") Then
                SetupInfoTemp.PV1Name = ""
                ControlMain.PV1Title = ""

            End If
            If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP2") Then
                SetupInfoTemp.PV2Name = ""
                ControlMain.PV2Title = ""

            End If
        End If

    End Sub
End Class
