Imports System.IO
Imports System.Net.Sockets
Imports AxMBAXPLib

''' <summary>
''' Edits the setup of one controller. Load asks SelectForm.Used to supply the shared objects for
''' the entry matching the form's Text, fills the controls through SetupEditInit.PMSetupInit, and
''' shows the IPMSetupEdit form whose number matches that Text. The toggle buttons keep their state
''' only in their caption text ("YES"/"NO", "Used"/"Not Used"), so that caption is what the two save
''' helpers called from the exit handler get. The exit handler asks SelectForm.Used for the same
''' objects again, saves the control values, and tries to poll the controller. If polling works or
''' the row is off line, it writes the XML settings file, reads it back, and refreshes the grid row,
''' chart axes and polling. In every case it then removes the last grid row and closes.
''' </summary>
Public Class PMSetupEdit
    ''' <summary>
    ''' Created here, then handed with the other fields to SelectForm.Used on load and again on
    ''' exit.
    ''' </summary>
    Private ComPort As New AxMbaxp
    Private ControlMain As Main1
    ''' <summary>
    ''' Starts unset; the reads of its WELVIMEXRowNumber and other members after SelectForm.Used depend
    ''' on that call supplying it, as does the use of ControlMain.
    ''' </summary>
    Private SetupInfoTemp As SetupInfo
    Public Control As Control1
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private SetupEdit As SetupEdit
    Private SetupGraph As SetupGraph
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit
    ''' <summary>
    ''' Combined with the settings folder to give the XML path, and passed to GetSetupInfo.ReadFile
    ''' to read the same file back.
    ''' </summary>
    Private FileName As String = ""
    Private myForm As PMSetupEdit
    Private DataLogSettingsTemp As DataLogSettings
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr
    ''' <summary>
    ''' True only while Load runs its steps; if a step throws, the Catch sets it back to False.
    ''' </summary>
    Private IsLoading As Boolean = False
    Public LastTypeFlag As Boolean = False

    Private Sub PMSetupEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any exception in these steps is caught by the Catch. The remaining steps are then
        ' skipped, a message is shown, and the form still opens.
        Try
            Call ThemeManager.ApplyTheme(Me, Nothing)
            ' Must be first line of code
            Dim winMajor = Environment.OSVersion.Version.Major
            Dim winMinor = Environment.OSVersion.Version.Minor
            ' Comparisons bind before And/Or, so this reads as (major 6 and minor 1) or
            ' DisplayScale. Scaling is skipped only in those cases. For example, version 10.0 with
            ' DisplayScale False goes to the Else branch and calls ScaleForm.
            If winMajor = 6 And winMinor = 1 = True Or MainStartup.Menus.DisplayScale = True Then
            Else
                FormScaler.ScaleForm(Me)
            End If

            TopMost = True

            IsLoading = True
            ' Set as soon as loading starts; no code shown here clears it.
            MainStartup.SetupError = True

            ' Keyed on the form's Text, so Text must already be one of the "PM Edit Setup n" names
            ' before Load runs.
            Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                             Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit,
                             ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph,
                             Me, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' The tab sits one past the selected grid row, so row 0 selects tab 1. With no current
            ' row this throws, and the steps below are skipped.
            MainStartup.MainTab.SelectedIndex = MainStartup.DataGridView1.CurrentRow.Index + 1

            ' Fills the dialog's controls from SetupInfoTemp, so it must follow SelectForm.Used.
            SetupEditInit.PMSetupInit(SetupInfoTemp, Me)

            Dim ipHostEntry = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName())
            Dim localSubnet = ipHostEntry.AddressList
            For Each addr In localSubnet
                If addr.AddressFamily = AddressFamily.InterNetwork Then
                    Dim abc = addr.ToString
                End If
            Next

            ' Each "PM Edit Setup n" title shows the default instance IPMSetupEditn; for example,
            ' "PM Edit Setup 3" shows IPMSetupEdit3. Any title outside 1 to 50 shows nothing.
            Select Case Text

                Case "PM Edit Setup 1"
                    IPMSetupEdit1.Show()

                Case "PM Edit Setup 2"
                    IPMSetupEdit2.Show()

                Case "PM Edit Setup 3"
                    IPMSetupEdit3.Show()

                Case "PM Edit Setup 4"
                    IPMSetupEdit4.Show()

                Case "PM Edit Setup 5"
                    IPMSetupEdit5.Show()

                Case "PM Edit Setup 6"
                    IPMSetupEdit6.Show()

                Case "PM Edit Setup 7"
                    IPMSetupEdit7.Show()

                Case "PM Edit Setup 8"
                    IPMSetupEdit8.Show()

                Case "PM Edit Setup 9"
                    IPMSetupEdit9.Show()

                Case "PM Edit Setup 10"
                    IPMSetupEdit10.Show()

                Case "PM Edit Setup 11"
                    IPMSetupEdit11.Show()

                Case "PM Edit Setup 12"
                    IPMSetupEdit12.Show()

                Case "PM Edit Setup 13"
                    IPMSetupEdit13.Show()

                Case "PM Edit Setup 14"
                    IPMSetupEdit14.Show()

                Case "PM Edit Setup 15"
                    IPMSetupEdit15.Show()

                Case "PM Edit Setup 16"
                    IPMSetupEdit16.Show()

                Case "PM Edit Setup 17"
                    IPMSetupEdit17.Show()

                Case "PM Edit Setup 18"
                    IPMSetupEdit18.Show()

                Case "PM Edit Setup 19"
                    IPMSetupEdit19.Show()

                Case "PM Edit Setup 20"
                    IPMSetupEdit20.Show()

                Case "PM Edit Setup 21"
                    IPMSetupEdit21.Show()

                Case "PM Edit Setup 22"
                    IPMSetupEdit22.Show()

                Case "PM Edit Setup 23"
                    IPMSetupEdit23.Show()

                Case "PM Edit Setup 24"
                    IPMSetupEdit24.Show()

                Case "PM Edit Setup 25"
                    IPMSetupEdit25.Show()

                Case "PM Edit Setup 26"
                    IPMSetupEdit26.Show()

                Case "PM Edit Setup 27"
                    IPMSetupEdit27.Show()

                Case "PM Edit Setup 28"
                    IPMSetupEdit28.Show()

                Case "PM Edit Setup 29"
                    IPMSetupEdit29.Show()

                Case "PM Edit Setup 30"
                    IPMSetupEdit30.Show()

                Case "PM Edit Setup 31"
                    IPMSetupEdit31.Show()

                Case "PM Edit Setup 32"
                    IPMSetupEdit32.Show()

                Case "PM Edit Setup 33"
                    IPMSetupEdit33.Show()

                Case "PM Edit Setup 34"
                    IPMSetupEdit34.Show()

                Case "PM Edit Setup 35"
                    IPMSetupEdit35.Show()

                Case "PM Edit Setup 36"
                    IPMSetupEdit36.Show()

                Case "PM Edit Setup 37"
                    IPMSetupEdit37.Show()

                Case "PM Edit Setup 38"
                    IPMSetupEdit38.Show()

                Case "PM Edit Setup 39"
                    IPMSetupEdit39.Show()

                Case "PM Edit Setup 40"
                    IPMSetupEdit40.Show()

                Case "PM Edit Setup 41"
                    IPMSetupEdit41.Show()

                Case "PM Edit Setup 42"
                    IPMSetupEdit42.Show()

                Case "PM Edit Setup 43"
                    IPMSetupEdit43.Show()

                Case "PM Edit Setup 44"
                    IPMSetupEdit44.Show()

                Case "PM Edit Setup 45"
                    IPMSetupEdit45.Show()

                Case "PM Edit Setup 46"
                    IPMSetupEdit46.Show()

                Case "PM Edit Setup 47"
                    IPMSetupEdit47.Show()

                Case "PM Edit Setup 48"
                    IPMSetupEdit48.Show()

                Case "PM Edit Setup 49"
                    IPMSetupEdit49.Show()

                Case "PM Edit Setup 50"
                    IPMSetupEdit50.Show()
            End Select

            IsLoading = False

        Catch ex As Exception
            IsLoading = False
            MessageBox.Show("PM Setup could not be loaded: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A caption of "NO" switches to YES and shows the loop and units controls for sensor 1. Any
    ''' other caption switches to NO and hides them, so an absent sensor offers no loop role or
    ''' units.
    ''' </summary>
    Private Sub SensorPresentBtn1_Click(sender As Object, e As EventArgs) Handles SensorPresentBtn1.Click
        If SensorPresentBtn1.Text = "NO" Then
            SensorPresentBtn1.ForeColor = Color.DarkGreen
            SensorPresentBtn1.BackColor = Color.Gainsboro
            SensorPresentBtn1.Text = "YES"
            LoopCmboBx1.Visible = True
            UnitsTxBx1.Visible = True
        Else
            SensorPresentBtn1.ForeColor = Color.Black
            SensorPresentBtn1.BackColor = Color.Gainsboro
            SensorPresentBtn1.Text = "NO"
            LoopCmboBx1.Visible = False
            UnitsTxBx1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as sensor 1, applied to LoopCmboBx2 and UnitsTxBx2.
    ''' </summary>
    Private Sub SensorPresentBtn2_Click(sender As Object, e As EventArgs) Handles SensorPresentBtn2.Click
        If SensorPresentBtn2.Text = "NO" Then
            SensorPresentBtn2.ForeColor = Color.DarkGreen
            SensorPresentBtn2.BackColor = Color.Gainsboro
            SensorPresentBtn2.Text = "YES"
            LoopCmboBx2.Visible = True
            UnitsTxBx2.Visible = True

        Else
            SensorPresentBtn2.ForeColor = Color.Black
            SensorPresentBtn2.BackColor = Color.Gainsboro
            SensorPresentBtn2.Text = "NO"
            LoopCmboBx2.Visible = False
            UnitsTxBx2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Changes only the caption and colour; no other control depends on the limit state.
    ''' </summary>
    Private Sub LimitBtn1_Click(sender As Object, e As EventArgs) Handles LimitBtn1.Click
        If LimitBtn1.Text = "NO" Then
            LimitBtn1.ForeColor = Color.DarkGreen
            LimitBtn1.BackColor = Color.Gainsboro
            LimitBtn1.Text = "YES"

        Else
            LimitBtn1.ForeColor = Color.Black
            LimitBtn1.BackColor = Color.Gainsboro
            LimitBtn1.Text = "NO"
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving, so the setup file, the grid and polling are left as they were.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Save path. The control values go into SetupInfoTemp, polling must succeed (or the row be off
    ''' line), then the XML file is written and read back. Only online rows get their address, axes
    ''' and polling refreshed.
    ''' </summary>
    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        Dim WELVIMEXRowNumber As Integer

        Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control,
                             Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit,
                             ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph,
                             Me, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        ' The row index is captured before saving; the NetworkAddress checks below use this
        ' captured value.
        WELVIMEXRowNumber = CInt(SetupInfoTemp.WELVIMEXRowNumber)
        Password.TextBox1.Text = ""
        ' Turned off before saving; nothing in this handler turns it back on.
        ControlMain.ChartManager.ChartViewer.Enabled = False
        Dim PMName = NameTxBx1.Text
        Dim PMEditMode As Boolean = True

        ' Save the data
        SaveSettings.PMSaveSetupEditValues(SetupInfoTemp, ControlMain, Me)
        ' Both save helpers run before polling starts, so StartPolling sees the edited
        ' SetupInfoTemp.
        SaveSetupEdit.PMSaveValues(SetupInfoTemp, Me, ControlMain)

        ' Or does not short-circuit, so StartPolling runs even for an off-line row. The test
        ' passes when polling returns True or the NetworkAddress cell reads "Off Line".
        If GetProfileValues.StartPolling(ComPort, SetupInfoTemp, ControlMain, Control,
                                         SetupGraph, DataLogSetup, ProfileEditor, PMEditMode) Or
           MainStartup.DataGridView1.Rows(WELVIMEXRowNumber).Cells("NetworkAddress").Value = "Off Line" = True Then

            ' Only online rows re-save values and store their TCP/IP addresses, using
            ' SetupInfoTemp.RuiOffset.
            If Not MainStartup.DataGridView1.Rows(WELVIMEXRowNumber).Cells("NetworkAddress").Value = "Off Line" Then
                ' Save TCP/IP addresses
                SaveSettings.PMSaveSetupEditValues(SetupInfoTemp, ControlMain, Me)
                PMSetupExit.SaveAdresses(ComPort, ControlMain, SetupInfoTemp, Control, Alarm11, DataLogSetup, SetupGraph,
                                         ProfileEditor, Tune, SetupInfoTemp.RuiOffset)
            End If

            ' Save the values in the Settings folder
            Dim Path As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            ' The settings live in a ProcessView\Settings folder under the common application data
            ' folder; the folder is created on first save.
            Dim folderPath As String = IO.Path.Combine(Path, "ProcessView\Settings")
            Dim filePath As String = IO.Path.Combine(folderPath, FileName)
            If Not Directory.Exists(folderPath) Then
                Directory.CreateDirectory(folderPath)
            End If

            ' The confirmation appears only when SaveXML returns True. On a False result the
            ' handler carries on silently.
            If File1.SaveXML(filePath, SetupInfoTemp, GetType(SetupInfo)) Then
                MessageBox.Show("Setup Saved")
            End If

            ' Read the file back to get all values
            SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfoTemp, FileName)
            ' After the read-back, the grid row is found through the WELVIMEXRowNumber stored in the
            ' file rather than the index captured earlier.
            MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("WelvimexName").Value = SetupInfoTemp.WelvimexName

            ' Off-line rows keep "Off Line" in the address cell; online rows get the saved
            ' IPAddress.
            If Not MainStartup.DataGridView1.Rows(WELVIMEXRowNumber).Cells("NetworkAddress").Value = "Off Line" Then
                MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("NetworkAddress").Value =
                    SetupInfoTemp.IPAddress
            End If

            If Not MainStartup.DataGridView1.Rows(WELVIMEXRowNumber).Cells("NetworkAddress").Value = "Off Line" Then
                ' The null-conditional calls skip the axis updates when ChartManager is Nothing;
                ' the ChartViewer line above has no such guard.
                With ControlMain
                    .ChartManager?.SetLeftAxisMin(SetupInfoTemp.YaxisMinL)
                    .ChartManager?.SetLeftAxisMax(SetupInfoTemp.YaxisMaxL)
                    .ChartManager?.SetRightAxisMin(SetupInfoTemp.YaxisMinR)
                    .ChartManager?.SetRightAxisMax(SetupInfoTemp.YaxisMaxR)
                End With

                ' Reading restarts only for online rows, after the axes are set from the values
                ' read back.
                ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, ControlMain)
            End If
        Else
            ' Nothing is written to the settings file on this path.
            MessageBox.Show("PM Controller Communication Error, " & "it will not be activated")
        End If
        ' A trailing row with no name is removed, unless it is the only row, as the add forms' exits do (the last
        ' row was removed whatever it held, so the network view lost the controller's row).
        Dim LastRow As Integer = MainStartup.DataGridView1.Rows.Count - 1
        If LastRow > 0 AndAlso MainStartup.DataGridView1.Rows(LastRow).Cells("WelvimexName").Value = "" Then MainStartup.DataGridView1.Rows.RemoveAt(LastRow)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Any caption other than "Used", including the designer default "Not Used", becomes "Used".
    ''' </summary>
    Private Sub OutButton1_Click(sender As Object, e As EventArgs) Handles OutButton1.Click
        If OutButton1.Text = "Used" Then
            OutButton1.Text = "Not Used"
        Else
            OutButton1.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same two-state caption toggle for event output 2.
    ''' </summary>
    Private Sub OutButton2_Click(sender As Object, e As EventArgs) Handles OutButton2.Click
        If OutButton2.Text = "Used" Then
            OutButton2.Text = "Not Used"
        Else
            OutButton2.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same two-state caption toggle for alarm 1.
    ''' </summary>
    Private Sub AlarmButton1_Click(sender As Object, e As EventArgs) Handles AlarmButton1.Click
        If AlarmButton1.Text = "Used" Then
            AlarmButton1.Text = "Not Used"
        Else
            AlarmButton1.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same two-state caption toggle for alarm 2.
    ''' </summary>
    Private Sub AlarmButton2_Click(sender As Object, e As EventArgs) Handles AlarmButton2.Click
        If AlarmButton2.Text = "Used" Then
            AlarmButton2.Text = "Not Used"
        Else
            AlarmButton2.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same two-state caption toggle for alarm 3.
    ''' </summary>
    Private Sub AlarmButton3_Click(sender As Object, e As EventArgs) Handles AlarmButton3.Click
        If AlarmButton3.Text = "Used" Then
            AlarmButton3.Text = "Not Used"
        Else
            AlarmButton3.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same two-state caption toggle for alarm 4.
    ''' </summary>
    Private Sub AlarmButton4_Click(sender As Object, e As EventArgs) Handles AlarmButton4.Click
        If AlarmButton4.Text = "Used" Then
            AlarmButton4.Text = "Not Used"
        Else
            AlarmButton4.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' A bare "F" or "C" gets Chr(176) put in front of it. Setting Text fires this handler again,
    ''' but the new two-character text no longer matches, so it runs only once per entry.
    ''' </summary>
    Private Sub UnitsTxBx1_TextChanged(sender As Object, e As EventArgs) Handles UnitsTxBx1.TextChanged
        If UnitsTxBx1.Text = "F" Or UnitsTxBx1.Text = "C" Then
            UnitsTxBx1.Text = Chr(176) & (UnitsTxBx1.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same unit prefixing for sensor 2.
    ''' </summary>
    Private Sub UnitsTxBx2_TextChanged(sender As Object, e As EventArgs) Handles UnitsTxBx2.TextChanged
        If UnitsTxBx2.Text = "F" Or UnitsTxBx2.Text = "C" Then
            UnitsTxBx2.Text = Chr(176) & (UnitsTxBx2.Text)
        End If
    End Sub

End Class
