Imports System.Collections.Concurrent
Imports System.Configuration.ConfigurationManager
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Diagnostics.Process
Imports System.IO
Imports System.IO.Ports
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Text.Encoding
Imports System.Threading
Imports System.Xml
Imports ChartDirector
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic

Imports MQTTnet
Imports MQTTnet.Formatter
Imports MQTTnet.Protocol
Imports MQTTnet.Server
Imports Nancy
Imports Nancy.Hosting.Self
Imports Timer = System.Windows.Forms.Timer

Partial Public Class MainStartup
    Inherits Form

#Region "Variables"
    ''' <summary>
    ''' Shared so the static accessors GetDataValue, GetDataTableView and GetProcessData can return them without an
    ''' instance; they stay Nothing until GetDataViewValue or GetDataViewValue2 fills them.
    ''' </summary>
    Public Shared DataValue As String
    Public Shared DataTableView As DataTable
    Public Shared ProcessDataTable As DataTable
    Public ExitFlag As Boolean
    Public FirstOpenFlag1 As Boolean
    Public FirstOpenFlag2 As Boolean
    Public FirstOpenFlag3 As Boolean
    Public FirstOpenFlag4 As Boolean
    Public FirstOpenFlag5 As Boolean
    Public FirstOpenFlag6 As Boolean
    Public FirstOpenFlag7 As Boolean
    Public FirstOpenFlag8 As Boolean
    Public FirstOpenFlag9 As Boolean
    Public FirstOpenFlag10 As Boolean
    Public FirstOpenFlag11 As Boolean
    Public FirstOpenFlag12 As Boolean
    Public FirstOpenFlag13 As Boolean
    Public FirstOpenFlag14 As Boolean
    Public FirstOpenFlag15 As Boolean
    ''' <summary>
    ''' Declared without a type, so it is an Object; ConfigureUpdateRates stores a rate between 5000
    ''' and 30000 chosen by the row count of DataGridView1.
    ''' </summary>
    Public UpdateRate1
    ' UpdateRate0 is never set and stays 0. The others are the update rates of the
    ' further request handles, set with UpdateRate1 by Main1's ConfigureUpdateRates.
    Public UpdateRate0, UpdateRate2, UpdateRate3, UpdateRate4, UpdateRate5, UpdateRate6, UpdateRate7, UpdateRate8, UpdateRate9, UpdateRate10 As Integer

    Public CodeTable As DataTable
    Private RowNum As Short
    Private SetupInfoTemp As SetupInfo
    Public Isloaded As Boolean
#End Region

#Region "Controls"

#End Region

    ''' <summary>
    ''' Hashes the volume serial with SHA-256 and seeds Random with the first four hash bytes read
    ''' as an Int32. The same volume therefore always yields the same number from 50 to 74, because
    ''' the upper bound of Next is exclusive. Any failure returns "50".
    ''' </summary>
    Private Function GenerateSerialNumber() As String
        Try
            Dim volumeSerial As String = GetVolumeSerialNumber()
            Using sha As New SHA256Managed()
                Dim seed As Integer = BitConverter.ToInt32(sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(volumeSerial)), 0)
                Return New Random(seed).Next(50, 75).ToString()
            End Using
        Catch ex As Exception
            Return "50"
        End Try
    End Function

    Private Sub ConfigureDemoMode()
        Try
            ProgramTimer.Enabled = True
            ' The notice is skipped only when the second column of the first CodeTable row
            ' decrypts to exactly "True". An empty table shows the notice. A decrypt or cast
            ' failure also shows it, through the Catch.
            If CodeTable.Rows.Count = 0 OrElse Not String.Equals(User.Decrypt(CStr(CodeTable.Rows(0)(1))), "True") Then
                MessageBox.Show("Software is running in DEMO Mode, it will terminate in 1 hour.")
            End If
        Catch ex As Exception
            MessageBox.Show("Software is running in DEMO Mode, it will terminate in 1 hour.")
        End Try
    End Sub

    Private Sub ProcessCommandLineArguments()
        ' args(0) is the executable path, so one or more user arguments means command mode. In
        ' that mode ConfigureUpdateRates, Populate.GridView and the scan settings read are all
        ' skipped.
        Dim args As String() = Environment.GetCommandLineArgs()
        If args.Length > 1 Then
            ProcessControllerCommands(args)
            Return
        End If
        ProcessNormalStartup()
    End Sub

    Private Sub ProcessControllerCommands(args As String())
        Try
            Dim command As String = ""
            ' The defaults stand whenever the argument list is too short for
            ' ParseCommandLineArguments to overwrite them.
            Dim rowNumber As String = "0"
            Dim loopNumber As String = "0"
            Dim setValue As String = "0"
            ParseCommandLineArguments(args, command, rowNumber, loopNumber, setValue)
            ' The row number picks the settings file, e.g. "f4ss05" reads SettingsWELVIMEX5.XML. Any
            ' exception from parsing, reading or executing shows the message and closes the form.
            SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfoTemp, String.Format("SettingsWELVIMEX{0}.XML", rowNumber))
            ExecuteControllerCommand(command, loopNumber, setValue)
        Catch ex As Exception
            MessageBox.Show(String.Format("Error processing command line arguments: {0}", ex.Message))
            Close()
        End Try
    End Sub

    ''' <summary>
    ''' The first argument holds a four-character command, optionally followed by a one- or
    ''' two-digit row. The next two arguments are the loop number and the value. A first argument
    ''' shorter than four characters makes Substring throw, which the caller catches.
    ''' </summary>
    Private Sub ParseCommandLineArguments(args As String(), ByRef command As String, ByRef rowNumber As String, ByRef loopNumber As String, ByRef setValue As String)
        Dim firstArg As String = args(1)
        If args.Length > 2 Then
            loopNumber = args(2)
        End If
        If args.Length > 3 Then
            setValue = args(3)
        End If
        command = firstArg.Substring(0, 4)
        If firstArg.Length = 6 Then
            rowNumber = firstArg.Substring(4, 2)
        ElseIf firstArg.Length = 5 Then
            rowNumber = firstArg.Substring(4, 1)
        End If
        ' Strips leading zeros by turning zeros into spaces, trimming the left and turning the
        ' spaces back. For example "05" becomes " 5", then "5", and "10" becomes "1 ", then "10".
        ' "0" or "00" become an empty string, giving the file name SettingsWELVIMEX.XML.
        rowNumber = Replace(LTrim(Replace(rowNumber, "0", " ")), " ", "0")
    End Sub

    Private Sub ValidateAndExecute(loopNumber As String, setValue As String, format As String, description As String, executeAction As Action)
        ' AndAlso binds tighter than OrElse, so this fails when loopNumber is empty, or when
        ' setValue is supplied but empty. Passing Nothing for setValue skips the value check for
        ' commands that take none.
        If String.IsNullOrEmpty(loopNumber) OrElse setValue IsNot Nothing AndAlso String.IsNullOrEmpty(setValue) Then
            ShowCommandFormatError(format, description)
            Return
        End If
        executeAction()
    End Sub

    Private Sub ShowCommandFormatError(format As String, description As String)
        ' Close is called after the message, so a malformed command ends the form instead of
        ' falling through to normal startup.
        MessageBox.Show(String.Format("Invalid number of command line arguments!{0}", vbCrLf) & String.Format("Format for {0}: ""{1}""{2}", description, format, vbCrLf) & "Where X is row number, Y is control loop number, and Z is the value")
        Close()
    End Sub

    Private Sub ShowInvalidCommandError()
        MessageBox.Show("Incorrect Command Line Argument! Command Line execution was aborted! Commands supported are f4ss, f4sp, f4ep, ftss, ftsp, ftep, pmss, pmsp, pmep.")
        Close()
    End Sub

    ''' <summary>
    ''' Runs one command-line command on the controller whose settings ProcessControllerCommands
    ''' has read into SetupInfoTemp: "ss" writes value Z as loop Y's static setpoint, "sp" starts
    ''' profile Y and "ep" ends the running profile. The prefix names the controller family
    ''' (f4, ft, pm); all three go through the same routines. An unknown command ends the start.
    ''' </summary>
    Private Sub ExecuteControllerCommand(command As String, loopNumber As String, setValue As String)
        Select Case command.ToLower()
            Case "f4ss", "ftss", "pmss"
                ValidateAndExecute(loopNumber, setValue, command & "X Y Z", "Static Setpoint", Sub() WELVIMEXSetStatic.Setpoint(SetupInfoTemp, loopNumber, setValue))
            Case "f4sp", "ftsp", "pmsp"
                ValidateAndExecute(loopNumber, Nothing, command & "X Y", "Start Profile", Sub() WELVIMEXStart.Profile(SetupInfoTemp, loopNumber))
            Case "f4ep", "ftep", "pmep"
                ValidateAndExecute(loopNumber, Nothing, command & "X Y", "End Profile", Sub() WELVIMEXStop.Profile(SetupInfoTemp))
            Case Else
                ShowInvalidCommandError()
        End Select
    End Sub

    Private Sub ProcessNormalStartup()
        ' The rate is chosen from the rows DataGridView1 holds at this point, before
        ' Populate.GridView runs.
        ConfigureUpdateRates()
        Populate.GridView()
        ' With no controller tab, the menus take their no-controller state, as after the last removal.
        If MainTab.TabPages.Count = 1 Then Display.FirstTimeMenus()
        SetupInfoScan = GetSetupInfo.ReadFile(SetupInfoScan, "SettingsWELVIMEXScan.XML")
    End Sub

    Private Sub ConfigureUpdateRates()
        ' Bands are checked from largest to smallest and the first match returns. For example, 45
        ' rows gives 30000 and 15 rows gives 7000. Zero rows, 1 to 10 rows and any count above 50
        ' all fall through to 5000.
        Dim rowCount As Integer = DataGridView1.Rows.Count
        If rowCount >= 41 AndAlso rowCount <= 50 Then
            UpdateRate1 = 30000
            Return
        End If
        If rowCount >= 31 AndAlso rowCount <= 40 Then
            UpdateRate1 = 20000
            Return
        End If
        If rowCount >= 21 AndAlso rowCount <= 30 Then
            UpdateRate1 = 15000
            Return
        End If
        If rowCount >= 11 AndAlso rowCount <= 20 Then
            UpdateRate1 = 7000
            Return
        End If
        UpdateRate1 = 5000
    End Sub

    Private Sub InitializeNetworkAndCommunication()
        ' Errors are swallowed. An exception in ConfigureControllerCheckboxes skips
        ' InitializeFirstTimeFlags, leaving the flags at False.
        Try
            StartHostingAPI()
            ConfigureControllerCheckboxes()
            InitializeFirstTimeFlags()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub StartHostingAPI()
        Try
            Dim host As New HostingAPI()
            host.Start()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ConfigureControllerCheckboxes()
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            ' A null cell value becomes Nothing through the ?. operator, so the row counts as
            ' empty and is disabled. Only a non-empty address other than "Off Line" enables the
            ' row.
            Dim address As String = DataGridView1.Rows(i).Cells("NetworkAddress").Value?.ToString()
            If Not String.IsNullOrEmpty(address) AndAlso address <> "Off Line" Then
                DataGridView1.Rows(i).Cells("Enabled").Value = True
            Else
                DataGridView1.Rows(i).Cells("Enabled").Value = False
            End If
        Next
    End Sub

    Private Sub InitializeFirstTimeFlags()
        FirstOpenFlag1 = True
        FirstOpenFlag2 = True
        FirstOpenFlag3 = True
        FirstOpenFlag4 = True
        FirstOpenFlag5 = True
        FirstOpenFlag6 = True
        FirstOpenFlag7 = True
        FirstOpenFlag8 = True
        FirstOpenFlag9 = True
        FirstOpenFlag10 = True
        FirstOpenFlag11 = True
        FirstOpenFlag12 = True
        FirstOpenFlag13 = True
        FirstOpenFlag14 = True
        FirstOpenFlag15 = True
    End Sub

    Private Sub FinalizeStartupAndShowInterface()
        InitializeMainTabAndProgress()
        ConfigureSplashScreen()
        ShowSplashAndInitializeViews()
        CompleteStartupProcess()
    End Sub

    Private Sub InitializeMainTabAndProgress()
        Try
            ' Forces the window handle to exist so the tab selection below can run before the form
            ' is shown.
            If Not IsHandleCreated Then
                CreateHandle()
            End If
            ' Each controller's tab is selected in turn, so its panel loads during the start, before
            ' anyone logs in (a panel first loaded later sets the logged-out menus); then the first again.
            For Each Page As TabPage In MainTab.TabPages
                MainTab.SelectedTab = Page
            Next
            Try
                MainTab.SelectedIndex = 0
            Catch ex As Exception
                Console.WriteLine(String.Format("Error returning to first tab: {0}", ex.Message))
            End Try
            ' StartWindowFlag ends True on every path, including when the tab reset itself fails.
            StartWindowFlag = True
        Catch ex As Exception
            Try
                MainTab.SelectedIndex = 0
            Catch ex2 As Exception
            End Try
            StartWindowFlag = True
            Console.WriteLine(String.Format("Tab cycling error: {0}", ex.Message))
        End Try
    End Sub

    Private Sub ConfigureSplashScreen()
    End Sub

    Private Sub ShowSplashAndInitializeViews()
        ' ShowDialog is modal, so the label update, the visibility change and Isloaded run once
        ' the splash form closes.
        My.Forms.Splash1.ShowDialog()
        My.Forms.Splash1.ReadParamLbl.Text = "Initializing Main Views . . ."
        SetAllControllerVisibility(True)
        Isloaded = True
    End Sub

    Private Sub CompleteStartupProcess()
        StartMQTTServerIfEnabled()
        ShowFinalUIElements()
    End Sub

    Private Sub StartMQTTServerIfEnabled()
        Try
            ' Any exception is swallowed, so the MQTT server is then not started.
            If Menus.ServerEnable Then
                mqtt_start()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowFinalUIElements()
        DataGridView1.Visible = True
        ServerOffPxBx.Visible = True
        ServerOnPxBx.Visible = True
        MQTTStatusLbl.Visible = True
        RefreshBtn.Visible = True
    End Sub

    Private Sub HandleUnauthorizedAccessException(ex As UnauthorizedAccessException)
        MessageBox.Show(ex.Message & vbCrLf & vbCrLf & " Please check with your IT Department to make sure that your PC Login permissions allows to read and write to the C:\ProgramData Folder, your level of security is preventing ProcessView from installing Setup files in this folder")
        ' Marks the exit before Close.
        ExitFlag = True
        Close()
    End Sub

    Private Sub HandleGeneralStartupException(ex As Exception)
        ' The exception is not used; only StartWindowFlag is set.
        StartWindowFlag = True
    End Sub

    Private Function GetVolumeSerialNumber() As String
        Dim serialNumber As UInteger
        Try
            ' Queries the volume that holds the system folder, e.g. the root "C:\" of
            ' "C:\Windows\System32". On success the serial is returned in uppercase hex, e.g. 255
            ' becomes "FF".
            If GetVolumeInformation(Path.GetPathRoot(Environment.GetFolderPath(Environment.SpecialFolder.System)), Nothing, 0, serialNumber, 0, 0, Nothing, 0) Then
                Return serialNumber.ToString("X")
            End If
            ' On a failed lookup or an exception the same fixed text is returned.
            ' GenerateSerialNumber then hashes that text, so every such machine gets the same
            ' number.
            Return "DEFAULT_VOLUME_SERIAL"
        Catch ex As Exception
            Return "DEFAULT_VOLUME_SERIAL"
        End Try
    End Function

    Public Shared Function GetDataValue() As Object
        Return DataValue
    End Function

    Public Shared Function GetDataTableView() As Object
        Return DataTableView
    End Function

    Public Shared Function GetProcessData() As Object
        Return ProcessDataTable
    End Function

    Public Function GetDataViewValue(Dgv As DataGridView, ColumnNum As Integer, RowNum As Integer) As Object
        Dim result As Object = Nothing
        Dim table As DataTable
        Try
            If Dgv.InvokeRequired Then
                ' Re-enters this method on the grid's UI thread. The Invoke result is discarded,
                ' so this path returns Nothing and leaves the read value in the shared DataValue.
                Dgv.Invoke(New GetDataGridValue(AddressOf GetDataViewValue), New Object() {Dgv, ColumnNum, RowNum})
            Else
                ' RowNum is 1-based, so RowNum 1 reads grid row index 0. Only the value comes from
                ' Dgv; the table below is always built from DataGridView1.
                DataValue = Dgv(ColumnNum, RowNum - 1).Value.ToString()
                table = New DataTable()
                For Each column As DataGridViewColumn In DataGridView1.Columns
                    ' Each table column is typed by the grid column's CellType. The loop below
                    ' stores the DataGridViewCell objects themselves, not their values.
                    table.Columns.Add(column.Name, column.CellType)
                Next
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    table.Rows.Add()
                    For j As Integer = 0 To DataGridView1.Columns.Count - 1
                        table.Rows(i)(j) = DataGridView1.Rows(i).Cells(j)
                    Next
                Next
                DataTableView = table
                result = DataValue
            End If
        Catch ex As Exception
            ' On failure the DataValue left by the previous successful call is returned.
            result = DataValue
        End Try
        Return result
    End Function

    Public Function GetDataViewValue2(Dgv As DataGridView, ColumnNum As Integer, RowNum As Integer) As Object
        Dim result As Object = Nothing
        Try
            Try
                If Dgv.InvokeRequired Then
                    Dgv.Invoke(New GetDataGridValue(AddressOf GetDataViewValue2), New Object() {Dgv, ColumnNum, RowNum})
                Else
                    DataValue = System.Convert.ToString(Dgv(ColumnNum, RowNum - 1).Value) ' an empty first value (Nothing) leaves the table to be built
                    Dim table As New DataTable()
                    ' Builds the same kind of snapshot as GetDataViewValue, but from WebGridView2,
                    ' and publishes it through GetProcessData instead of GetDataTableView.
                    For Each column As DataGridViewColumn In WebGridView2.Columns
                        table.Columns.Add(column.Name, column.CellType)
                    Next
                    For i As Integer = 0 To WebGridView2.Rows.Count - 1
                        ' A table row is added only when the first cell (the controller name) is
                        ' not an empty string, and only its non-empty cells are copied into it.
                        If WebGridView2.Rows(i).Cells(0).Value <> "" Then
                            table.Rows.Add()
                            For j As Integer = 0 To WebGridView2.Columns.Count - 1
                                If WebGridView2.Rows(i).Cells(j).Value <> "" Then
                                    table.Rows(table.Rows.Count - 1)(j) = WebGridView2.Rows(i).Cells(j)
                                End If
                            Next
                        End If
                    Next
                    ProcessDataTable = table
                    ' Exceptions inside the inner Try are swallowed, so on failure result stays
                    ' Nothing and ProcessDataTable keeps its earlier table.
                    result = DataValue
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return result
    End Function
End Class
