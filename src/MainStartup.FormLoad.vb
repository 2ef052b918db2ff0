Option Infer On

Imports System.Configuration
Imports System.Data.OleDb
Imports System.Security.AccessControl
Imports System.Threading
Imports System.Xml.Serialization
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing
Imports PdfSharpCore.Fonts
Imports PdfSharpCore
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Pdf
Imports System.Net.Sockets
Imports System.Collections.Concurrent


Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

#Region "Functions"

    Public Sub FlushLogBuffer(filePath As String, axMbaxpName As String)
        Try
            LogEvent($"FlushLogBuffer called for {filePath}, AxMbaxp: {axMbaxpName}")
            If Not logBuffer.ContainsKey(axMbaxpName) Then
                Throw New ArgumentException($"Invalid AxMbaxp name: {axMbaxpName}. Expected AxMbaxp1 to AxMbaxp15.")
            End If

            Dim messagesToFlush As List(Of String)
            ' Locking the per-controller list lets other controllers' buffers keep filling during
            ' this flush. Copying and clearing inside the same lock means a message added while
            ' the file is being written waits for the next flush and is neither lost nor written
            ' twice. Once cleared, the messages live only in messagesToFlush and, on failure, in
            ' inMemoryLog.
            SyncLock logBuffer(axMbaxpName)
                ' An empty buffer returns here, before any directory or file is touched.
                If logBuffer(axMbaxpName).Count = 0 Then
                    Return
                End If
                messagesToFlush = New List(Of String)(logBuffer(axMbaxpName))
                logBuffer(axMbaxpName).Clear()
                For Each message In messagesToFlush
                Next

            End SyncLock

            ' Up to three attempts on filePath, one second apart. If the last of them hits an
            ' IOException, the same loop continues against a fallback file with another three
            ' attempts.
            Dim retryCount = 3 ' 3 retries as requested
            Dim currentAttempt = 0
            Dim success = False
            Dim activeFilePath = filePath

            While currentAttempt < retryCount AndAlso Not success
                Try
                    ' These checks run inside the retry loop, so an exception here is retried and
                    ' recorded like a failed write.
                    Dim logDir = Path.GetDirectoryName(activeFilePath)
                    If Not Directory.Exists(logDir) Then
                        Directory.CreateDirectory(logDir)
                    End If
                    If Not File.Exists(activeFilePath) Then
                        ' File.Create returns an open stream. Disposing it at once releases the handle so
                        ' the append below can open the file.
                        File.Create(activeFilePath).Dispose()
                        LogEvent($"FlushLogBuffer: Created file: {activeFilePath}")
                    End If

                    If IsFileLocked(activeFilePath) Then
                        Dim lockingProcess = GetLockingProcess(activeFilePath)
                    End If

                    ' FileShare.Read lets other processes read the log while it is appended. The
                    ' Using block closes the stream after every attempt, so a failed attempt does
                    ' not keep the handle.
                    Using writer As New StreamWriter(File.Open(activeFilePath, FileMode.Append, FileAccess.Write, FileShare.Read))
                        For Each message In messagesToFlush
                            writer.WriteLine(message)
                        Next
                    End Using

                    LogFileOperation(activeFilePath, "Write", True)
                    ' inMemoryLog is capped at 1000 entries by dropping the oldest. A single Add
                    ' can exceed the cap by only one, so one RemoveAt is enough here.
                    SyncLock inMemoryLog
                        inMemoryLog.Add($"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Success - Wrote {messagesToFlush.Count} messages to {activeFilePath} for {axMbaxpName}")
                        If inMemoryLog.Count > 1000 Then inMemoryLog.RemoveAt(0)
                    End SyncLock
                    success = True
                Catch ex As IOException
                    ' Every buffered message gets its own failure entry, so many entries can
                    ' arrive at once. The While loop trims back to the cap. For example, 950
                    ' entries plus 100 failures gives 1050, and the 50 oldest are removed.
                    Dim lockingProcess = GetLockingProcess(activeFilePath) ' Get locking process
                    LogFileOperation(activeFilePath, "Write", False, $"{ex.ToString()} (Locking process: {lockingProcess})")
                    SyncLock inMemoryLog
                        For Each message In messagesToFlush ' Log each message with locking process
                            inMemoryLog.Add($"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Failed - {message}, Reason: {ex.ToString()} (Locking process: {lockingProcess})")
                        Next
                        While inMemoryLog.Count > 1000
                            inMemoryLog.RemoveAt(0)
                        End While
                    End SyncLock
                    ' The fallback switch happens only on the last attempt and only while still
                    ' writing to the original path. Trace: an IOException at attempt 2 sets
                    ' currentAttempt to -1, and the increment below makes it 0. The fallback file
                    ' then gets attempts 0, 1 and 2, for at most six tries in all. The path check
                    ' stops a second switch away from the fallback.
                    If currentAttempt = retryCount - 1 AndAlso activeFilePath = filePath Then
                        ' The name is stamped to the second, so each switch writes a new fallback
                        ' file rather than appending to an earlier one.
                        activeFilePath = Path.Combine(FallbackLogDir, $"FallbackProcessViewCommunicationError_{axMbaxpName}_{DateTime.Now:yyyyMMdd_HHmmss}.log")
                        currentAttempt = -1 ' Reset attempts for fallback file
                        Dim fallbackDir = Path.GetDirectoryName(activeFilePath)
                        If Not Directory.Exists(fallbackDir) Then
                            Directory.CreateDirectory(fallbackDir)
                        End If
                        If Not File.Exists(activeFilePath) Then
                            File.Create(activeFilePath).Dispose()
                        End If
                    End If
                Catch ex As Exception
                    ' Exceptions other than IOException are recorded the same way but never
                    ' trigger the fallback switch. They use up the attempts on the current path.
                    LogFileOperation(activeFilePath, "Write", False, ex.ToString())
                    SyncLock inMemoryLog
                        For Each message In messagesToFlush
                            inMemoryLog.Add($"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Failed - {message}, Reason: {ex.ToString()}")
                        Next
                        While inMemoryLog.Count > 1000
                            inMemoryLog.RemoveAt(0)
                        End While
                    End SyncLock
                End Try
                ' Every failed attempt, including the last, waits one second on the calling
                ' thread. A fully failing flush therefore blocks for about three seconds, or six
                ' when the fallback is tried.
                If Not success Then
                    Thread.Sleep(1000)
                End If
                currentAttempt += 1
            End While

            If Not success Then
                ' activeFilePath names the fallback file if the switch happened, not the path the
                ' caller passed.
                LogEvent($"FlushLogBuffer: All attempts failed for {activeFilePath}, AxMbaxp: {axMbaxpName}")
            End If
        Catch ex As Exception
            LogEvent($"FlushLogBuffer error: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Flushes every controller listed in ComFilePaths to its own file, one after another, then
    ''' dumps the whole in-memory log. A key in ComFilePaths that is missing from logBuffer makes
    ''' only that call report an error through LogEvent. The loop then continues.
    ''' </summary>
    Public Sub FlushLogBufferManually()
        For Each kvp In ComFilePaths
            FlushLogBuffer(kvp.Value, kvp.Key)
        Next
        ' Dumping after the flushes means the snapshot includes the success and failure entries
        ' those flushes just added.
        DumpInMemoryLog()
        SyncLock inMemoryLog
            For Each entry In inMemoryLog
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Writes the whole in-memory log to a new time-stamped file in InMemoryLogDir. It tries up to
    ''' three times, using a fresh file name for each retry. If all three fail, it makes one last
    ''' try in FallbackLogDir. The list is not cleared, so successive dumps repeat the entries still
    ''' within the 1000-entry window.
    ''' </summary>
    Public Sub DumpInMemoryLog()
        Dim retryCount = 3 ' 3 retries as requested
        Dim currentAttempt = 0
        Dim success = False
        Dim activeInMemoryLogFile = Path.Combine(InMemoryLogDir, $"InMemoryLog_{DateTime.Now:yyyyMMdd_HHmmss}.txt") ' Base file name for retries
        While currentAttempt < retryCount AndAlso Not success
            Try
                ' CreateDirectory does nothing when the folder already exists, so repeating it on
                ' every attempt costs nothing extra.
                Directory.CreateDirectory(Path.GetDirectoryName(activeInMemoryLogFile))
                ' The file is written while the lock is held, so no thread can add or trim entries
                ' mid-write. AddToInMemoryLog and the flush bookkeeping wait until the write
                ' finishes. An empty log still produces an empty file.
                SyncLock inMemoryLog
                    If inMemoryLog.Count <> 0 Then
                        For Each entry In inMemoryLog
                        Next
                    End If
                    File.WriteAllLines(activeInMemoryLogFile, inMemoryLog)
                End SyncLock
                LogFileOperation(activeInMemoryLogFile, "WriteInMemoryLog", True)
                success = True
            Catch ex As Exception
                LogFileOperation(activeInMemoryLogFile, "WriteInMemoryLog", False, ex.ToString())
                ' Trace: attempt 0 fails, so the code sleeps and renames to _Retry1. Attempt 1
                ' fails, giving _Retry2. Attempt 2 fails with no sleep, and the loop ends. The
                ' timestamp is re-read, so each retry name reflects when it was made.
                If currentAttempt < retryCount - 1 Then
                    Thread.Sleep(1000)
                    activeInMemoryLogFile = Path.Combine(InMemoryLogDir, $"InMemoryLog_{DateTime.Now:yyyyMMdd_HHmmss}_Retry{currentAttempt + 1}.txt")
                End If
            End Try
            currentAttempt += 1
        End While

        ' The fallback is a single attempt with no delay. Its failure is reported only through
        ' LogFileOperation.
        If Not success Then
            ' Fallback to FallbackLogDir
            activeInMemoryLogFile = Path.Combine(FallbackLogDir, $"InMemoryLog_{DateTime.Now:yyyyMMdd_HHmmss}_Fallback.txt")
            Try
                Directory.CreateDirectory(Path.GetDirectoryName(activeInMemoryLogFile))
                SyncLock inMemoryLog
                    File.WriteAllLines(activeInMemoryLogFile, inMemoryLog)
                End SyncLock
                LogFileOperation(activeInMemoryLogFile, "WriteInMemoryLogFallback", True)
                success = True
            Catch ex As Exception
                LogFileOperation(activeInMemoryLogFile, "WriteInMemoryLogFallback", False, ex.ToString())
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Stores the message as given, with no timestamp added here. It keeps the same 1000-entry cap
    ''' as FlushLogBuffer by dropping the oldest entry.
    ''' </summary>
    Public Sub AddToInMemoryLog(message As String)
        SyncLock inMemoryLog
            inMemoryLog.Add(message)
            If inMemoryLog.Count > 1000 Then inMemoryLog.RemoveAt(0) ' Limit to 1000 entries
        End SyncLock
    End Sub

    ''' <summary>
    ''' The copy is taken under the lock. Callers can enumerate it while other threads keep logging,
    ''' without a collection-modified error.
    ''' </summary>
    Public Function GetInMemoryLog() As List(Of String)
        SyncLock inMemoryLog
            For Each entry In inMemoryLog
            Next
            Return New List(Of String)(inMemoryLog)
        End SyncLock
    End Function
    ''' <summary>
    ''' Appends one message, tagged with its source, straight to filePath, with up to three
    ''' attempts. Each failed attempt also hands the message to BufferLogMessage, so three failures
    ''' buffer it three times for a later FlushLogBuffer to write.
    ''' </summary>
    Public Sub WriteLogMessage(filePath As String, message As String, source As String)
        Dim retryCount = 3 ' 3 retries as requested
        Dim currentAttempt = 0
        Dim success = False

        While currentAttempt < retryCount AndAlso Not success
            Try
                ' Ensure directory exists
                Directory.CreateDirectory(Path.GetDirectoryName(filePath))

                If IsFileLocked(filePath) Then
                    Dim lockingProcess = GetLockingProcess(filePath)
                End If

                Using writer As New StreamWriter(File.Open(filePath, FileMode.Append, FileAccess.Write, FileShare.Read))
                    writer.WriteLine($"{message} [Source: {source}]")
                End Using

                LogFileOperation(filePath, "Write", True)
                success = True
            Catch ex As Exception
                Dim lockingProcess = GetLockingProcess(filePath) ' Get locking process
                LogFileOperation(filePath, "Write", False, $"{ex.ToString()} (Locking process: {lockingProcess})")
                ' Determine AxMbaxp name from filePath
                Dim axMbaxpName = ComFilePaths.FirstOrDefault(Function(kvp) kvp.Value = filePath).Key
                ' The controller is found by an exact string match against the values in
                ' ComFilePaths. A path not registered there, or written differently, yields
                ' Nothing, and the message goes to the AxMbaxp1 buffer.
                If axMbaxpName IsNot Nothing Then
                    BufferLogMessage(message, axMbaxpName, source)
                Else
                    BufferLogMessage(message, "AxMbaxp1", source)
                End If

                ' The one-second pause happens only between attempts, not after the final one.
                If currentAttempt < retryCount - 1 Then
                    Thread.Sleep(1000)
                End If
            End Try
            currentAttempt += 1
        End While
    End Sub
    ' XML file load for debugging
    Private Sub LoadConfiguration()
        Try
            Dim serializer As New XmlSerializer(GetType(SetupInfo))
            Dim filePath1 As String = "C:\ProgramData\ProcessView\Settings\SettingsWELVIMEX1.XML"

            If File.Exists(filePath1) Then

                Using fs1 As New FileStream(filePath1, FileMode.Open)
                    Dim setup As Object = serializer.Deserialize(fs1)

                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Startup steps run in a fixed order. Settings migration and DPI awareness come before any
    ''' sizing. InitializeDirectoriesAndBasicSetup loads Menus before
    ''' InitializeFormScalingAndDisplay reads Menus.DisplayScale. Port setup comes before network
    ''' setup. Any exception skips all remaining steps, and access-denied errors get their own
    ''' handler.
    ''' </summary>
    Private Sub MainStartup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Aplly settings and initialize directories
            SettingsMigration.MigrateAllSettingsFiles()
            DpiHelper.MakeAppDpiAware()
            InitializeDirectoriesAndBasicSetup()
            InitializeFormScalingAndDisplay()
            ConfigureUIElementsAndControls()
            InitializeCommunicationPorts()
            SetupEncryptionAndSecurity()
            InitializeUserManagementAndAuth()
            LoadConfigurationFilesAndSettings()
            ProcessCommandLineArguments()
            InitializeNetworkAndCommunication()
            FinalizeStartupAndShowInterface()
            ' The button label names the mode a click would switch to, so dark mode shows the
            ' light-mode label.
            If (ThemeManager.IsDarkMode = True) Then
                btnToggleTheme.Text = "☀" & ChrW(&HFE0F) & " Light Mode"
            Else
                btnToggleTheme.Text = "🌙 Dark Mode"
            End If

            AddNewMCT4OnlineMenuItem.Visible = True

            EditWELVIMEXMenuItem.Text = "Edit Select WELVIMEX/F4/PM Configuration"

            'Apply theme colors to datagridview 
            ThemeManager.ApplyTheme(Me, If(ThemeManager.IsDarkMode, ThemeManager.ThemeMode.Dark, ThemeManager.ThemeMode.Light))
            ' The handler picks the text colour each time a cell is formatted, so cell text
            ' follows the current ThemeManager.Colors whenever cells are redrawn.
            AddHandler DataGridView1.CellFormatting, AddressOf DataGridView1_CellFormatting

            'Force PM Labels
            SetupInfo1.AlarmButton1 = "Used"
            ' Alarm slots 1 and 5 are marked used on every load, whatever values SetupInfo1 held
            ' before.
            SetupInfo1.AlarmUsed1 = "True"
            SetupInfo1.AlarmButton5 = "Used"
            SetupInfo1.AlarmUsed5 = "True"

        Catch ex As UnauthorizedAccessException
            HandleUnauthorizedAccessException(ex)
        Catch ex As Exception
            HandleGeneralStartupException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Cells with no back colour, or with the theme's surface or alternate-row colour, get the
    ''' theme's primary text colour. Any other back colour gets black or white text by brightness.
    ''' Selected-cell text is always chosen against GridSelected.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
        Dim dgv = CType(sender, DataGridView)
        Dim colors = ThemeManager.Colors

        ' If cell has no explicit background color set, ensure proper contrast
        If e.CellStyle.BackColor = Color.Empty OrElse
           e.CellStyle.BackColor = colors.Surface OrElse
           e.CellStyle.BackColor = colors.GridAlternateRow Then
            e.CellStyle.ForeColor = colors.TextPrimary
            e.CellStyle.SelectionForeColor = GetContrastingTextColor(colors.GridSelected)
        Else
            ' Cell has custom background color
            e.CellStyle.ForeColor = GetContrastingTextColor(e.CellStyle.BackColor)
            e.CellStyle.SelectionForeColor = GetContrastingTextColor(colors.GridSelected)
        End If
    End Sub

    ''' <summary>
    ''' The weighted sum ranges from 0 to 255, and anything below 128 counts as dark and gets white
    ''' text. For example, pure red (255,0,0) gives 76.2, so white. Yellow (255,255,0) gives 225.9,
    ''' so black.
    ''' </summary>
    Private Function GetContrastingTextColor(backgroundColor As Color) As Color
        ' Calculate luminance using relative luminance formula
        Dim luminance = (0.299 * backgroundColor.R + 0.587 * backgroundColor.G + 0.114 * backgroundColor.B)
        Return If(luminance < 128, Color.White, Color.Black)
    End Function


#Region "Startup Methods"

    ''' <summary>
    ''' Creates the shared ProgramData folder for the database, the per-user Debug folder and the
    ''' Settings folder, then loads menu settings. It must run before scaling, which reads Menus.
    ''' </summary>
    Private Sub InitializeDirectoriesAndBasicSetup()
        ' Initialize paths and directories
        Dim debugDir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ProcessView", "Debug")
        Dim LoggerDBPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView", "ProcessData.db")

        Directory.CreateDirectory(Path.GetDirectoryName(LoggerDBPath))
        ' Ensure directories exist.
        Directory.CreateDirectory(Path.GetDirectoryName(LoggerDBPath))

        ' Create Debug directory if it doesn't exist
        CreateDirectoryIfNotExists(debugDir)

        ' Set up settings directory
        Dim settingsPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        CreateDirectoryIfNotExists(settingsPath)

        ' Load initial settings
        LoadInitialSettings(settingsPath)

        ' Initialize managers
        DataLogConfigManager = New DataLogConfigurationManager(LoggerDBPath)
        ' All three managers are built on the same database path.
        AppSettingsManager = New ApplicationSettingsManager(LoggerDBPath)
        WELVIMEXSettingsManager = New WELVIMEXSettingsManager(LoggerDBPath)

        ' Stop the application from using more memory than necessary
        MemoryCleanupUtility.PerformStartupCleanup()
    End Sub

    ''' <summary>
    ''' The licence state: CodeTable holds the registration rows, and nothing here writes any, so
    ''' without a registration the program is the demo version. ConfigureDemoMode starts
    ''' ProgramTimer, which also ends a demo session after GlobalVariables.Timeout minutes.
    ''' </summary>
    Private Sub SetupEncryptionAndSecurity()
        If CodeTable Is Nothing Then CodeTable = New DataTable("Code")
        ConfigureDemoMode()
    End Sub

    ''' <summary>
    ''' Reads the user store (Users_sh.xml and Users_dt.xml in the settings folder), or writes an
    ''' empty one with its six columns, then sets the main menus for the auto-login role, or the
    ''' logged-out menus when there is none. With no user made yet there is no one to log in as, so
    ''' the supervisor's menus are set (as the add's, which grants every menu), for Security to make
    ''' the first user.
    ''' </summary>
    Private Sub InitializeUserManagementAndAuth()
        Dim settingsPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        UserTable.Clear()
        If File.Exists(settingsPath & "\Users_sh.xml") AndAlso File.Exists(settingsPath & "\Users_dt.xml") Then
            UserTable.ReadXmlSchema(settingsPath & "\Users_sh.xml")
            UserTable.ReadXml(settingsPath & "\Users_dt.xml")
        ElseIf UserTable.Columns.Count = 0 Then
            For Each column In {"FullName", "UserName", "Password", "Role", "CreateTime", "Pin"}
                UserTable.Columns.Add(column, GetType(String))
            Next
            UserTable.WriteXmlSchema(settingsPath & "\Users_sh.xml")
            UserTable.WriteXml(settingsPath & "\Users_dt.xml")
        End If

        Select Case If(UserTable.Rows.Count = 0, "Supervisor", Menus.AutoLoginCmbBx)
            Case "Operator" : Display.StartUpOpMenus()
            Case "Technician" : Display.StartUpTechMenus()
            Case "Supervisor" : Display.StartUpSupMenus()
            Case Else : Display.StartUpMenus()
        End Select
    End Sub

    ''' <summary>
    ''' Loads each configured slot's controller and data-log settings from the settings folder.
    ''' </summary>
    Private Sub LoadConfigurationFilesAndSettings()
        InitSetupInfoData(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings"))
    End Sub

    Private Sub CreateDirectoryIfNotExists(directoryPath As String)
        If Not Directory.Exists(directoryPath) Then Directory.CreateDirectory(directoryPath)
    End Sub

    ''' <summary>
    ''' Runs only when SettingsF4TM.XML exists. It reads the file into Menus and saves Menus back to
    ''' the same path, then decrypts the passwords. On failure a message box is shown and startup
    ''' continues with Menus unchanged.
    ''' </summary>
    Private Sub LoadInitialSettings(settingsPath As String)
        Dim SettingsF4TM As String = Path.Combine(settingsPath, "SettingsF4TM.XML")
        If File.Exists(SettingsF4TM) Then
            Try
                Menus = GetPasswordMgr.Readfile(Menus, "SettingsF4TM.XML")
                File1.SaveXML(SettingsF4TM, Menus, GetType(MenuMgr))
                ' FTP Login, Security and Audit Setup save the two passwords encrypted and keep them
                ' decrypted (an empty one decrypts to "False"); the other forms save them as kept.
                Menus.AuditPassword = Decrypt.EncryptText(Menus.AuditPassword)
                If Decrypt.EncryptText(Menus.FTPPW) <> "False" Then Menus.FTPPW = Decrypt.EncryptText(Menus.FTPPW)
            Catch ex As Exception
                MessageBox.Show("Error loading initial settings: " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The form is scaled to fill the screen unless the OS reports version 6.1 or
    ''' Menus.DisplayScale is set. The scale factors are kept in widthScale, heightScale and
    ''' fontScale. Either way, WindowState is set to Maximized at the end, after the centring in the
    ''' other branch.
    ''' </summary>
    Private Sub InitializeFormScalingAndDisplay()
        ' Scale form and set window state
        Dim OsVersion = Environment.OSVersion.Version
        ' * Win7: 6.1  *
        If Not (OsVersion.Major = 6 And OsVersion.Minor = 1) And Not Menus.DisplayScale Then
            ' Set up form scaling 
            FormScaler.ScaleFormMaximized(Me, TopMenuStrip, StatusStrip1)
            widthScale = FormScaler.LastWidthScale
            heightScale = FormScaler.LastHeightScale
            fontScale = FormScaler.LastFontScale
        Else
            ' Set up window state
            WindowState = FormWindowState.Normal
            CenterToScreen()
        End If

        ' Apply form scale and register design size
        FormScaler.RegisterDesignSize(Me)


        VersionToolStripLabel.Text = $"Version: {GlobalVariables.Version}"

        ' Initial Window State
        WindowState = FormWindowState.Maximized
    End Sub


    Private Sub ApplyFormScaling()

        Dim WindowDisplay = Screen.FromControl(Me)
        ' The difference between full height and client height is the title bar and border.
        ' Example: a form 800 high with a client area 761 high gives 39. A working area 1040 high
        ' then gives a form height of 1001.
        Dim FullHeight As Integer = Me.Size.Height ' Full height including title bar, borders, and toolstrip.
        Dim ClientHeight As Integer = Me.ClientSize.Height ' The client area's height (size of the client area).
        Dim scalelayoutHeight As Integer = FullHeight - ClientHeight ' If the form is in Normal if you are working with Maximized you will not be able to resize
        Dim WorkingArea As Rectangle = WindowDisplay.WorkingArea
        WorkingArea.Size = New Size(WorkingArea.Width, WorkingArea.Height - (scalelayoutHeight))
        Me.Size = WorkingArea.Size
        Me.Location = WorkingArea.Location

        FirstTimeLoad = True
    End Sub

    Private Sub ConfigureBasicWindowState()

        ' Window Form Handling
        WindowState = FormWindowState.Normal
        CenterToScreen()
    End Sub

    ''' <summary>
    ''' The grid is configured and the splash shown first. The local addresses are then read, the
    ''' log table built, and all controller panels made visible.
    ''' </summary>
    Private Sub ConfigureUIElementsAndControls()
        ConfigureDataGridView()
        InitializeStartupUI()
        ReadNetworkIPAddresses()
        CreateCommunicationsDataTable()
        SetAllControllerVisibility(True)
    End Sub

    Private Sub ConfigureDataGridView()
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.RowHeadersVisible = False
        DataGridView1.Visible = False
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' The splash pop-up is shown with its timer running while the main form is hidden. Server
    ''' status, MQTT label and refresh controls start hidden.
    ''' </summary>
    Private Sub InitializeStartupUI()
        Menus.SupTolBtn = True
        StartPopUp.Timer1.Enabled = True
        StartPopUp.Show()
        Hide()
        ServerOffPxBx.Visible = False
        ServerOnPxBx.Visible = False
        MQTTStatusLbl.Visible = False
        RefreshBtn.Visible = False

    End Sub

    ''' <summary>
    ''' Only addresses without a colon are kept, which skips IPv6 forms. ScannedArray grows one slot
    ''' per kept address through ReDim Preserve. If no address qualifies, ScannedArray is left as it
    ''' was.
    ''' </summary>
    Private Sub ReadNetworkIPAddresses()
        IParray = LocalIPs()
        Dim keptCount = 0
        For addressIndex = 0 To IParray.Length - 1
            If IParray(addressIndex).Contains(":") Then
            Else
                ReDim Preserve ScannedArray(keptCount)
                ScannedArray(keptCount) = IParray(addressIndex)
                keptCount += 1
            End If
        Next addressIndex
    End Sub

    Private Sub CreateCommunicationsDataTable()
        ' Creates Dynamic DataTable For Holding Communications Information Regarding Data Logged
        ' In The Debug Folder
        If CommsDataTable.Columns.Count = 0 Then
            With CommsDataTable.Columns
                .Add("Time Stamp", GetType(String))
                .Add("Duration", GetType(TimeSpan))
                .Add("Controller", GetType(String))
                .Add("Status", GetType(String))
                .Add("DataOn", GetType(Boolean))
            End With
        End If
    End Sub

    ''' <summary>
    ''' ControlMain1 to ControlMain50 are looked up by name among the form's direct child controls.
    ''' A name that is not found returns Nothing and is skipped.
    ''' </summary>
    Private Sub SetAllControllerVisibility(visible As Boolean)
        For intCount As Integer = 1 To 50
            Dim ctrlMain = Controls($"ControlMain{intCount}")
            If ctrlMain IsNot Nothing Then ctrlMain.Visible = visible
        Next
    End Sub


    ''' <summary>
    ''' Connection types are set first, then timeouts, then port visibility, and the final
    ''' connections last.
    ''' </summary>
    Private Sub InitializeCommunicationPorts()
        ConfigureStandardPorts()
        ConfigureEthernetTimeouts()
        SetPortVisibility(False)
        SetFinalPortConnections()
    End Sub

    Private Sub ConfigureStandardPorts()
        ' Initialize COM port connections

        AxMbaxp1.Connection = MBAXPLib.enumConnection.com
        ' Every one of the 50 controls starts with the COM connection type here.
        AxMbaxp2.Connection = MBAXPLib.enumConnection.com
        AxMbaxp3.Connection = MBAXPLib.enumConnection.com
        AxMbaxp4.Connection = MBAXPLib.enumConnection.com
        AxMbaxp5.Connection = MBAXPLib.enumConnection.com
        AxMbaxp6.Connection = MBAXPLib.enumConnection.com
        AxMbaxp7.Connection = MBAXPLib.enumConnection.com
        AxMbaxp8.Connection = MBAXPLib.enumConnection.com
        AxMbaxp9.Connection = MBAXPLib.enumConnection.com
        AxMbaxp10.Connection = MBAXPLib.enumConnection.com
        AxMbaxp11.Connection = MBAXPLib.enumConnection.com
        AxMbaxp12.Connection = MBAXPLib.enumConnection.com
        AxMbaxp13.Connection = MBAXPLib.enumConnection.com
        AxMbaxp14.Connection = MBAXPLib.enumConnection.com
        AxMbaxp15.Connection = MBAXPLib.enumConnection.com
        AxMbaxp16.Connection = MBAXPLib.enumConnection.com
        AxMbaxp17.Connection = MBAXPLib.enumConnection.com
        AxMbaxp18.Connection = MBAXPLib.enumConnection.com
        AxMbaxp19.Connection = MBAXPLib.enumConnection.com
        AxMbaxp20.Connection = MBAXPLib.enumConnection.com
        AxMbaxp21.Connection = MBAXPLib.enumConnection.com
        AxMbaxp22.Connection = MBAXPLib.enumConnection.com
        AxMbaxp23.Connection = MBAXPLib.enumConnection.com
        AxMbaxp24.Connection = MBAXPLib.enumConnection.com
        AxMbaxp25.Connection = MBAXPLib.enumConnection.com
        AxMbaxp26.Connection = MBAXPLib.enumConnection.com
        AxMbaxp27.Connection = MBAXPLib.enumConnection.com
        AxMbaxp28.Connection = MBAXPLib.enumConnection.com
        AxMbaxp29.Connection = MBAXPLib.enumConnection.com
        AxMbaxp30.Connection = MBAXPLib.enumConnection.com
        AxMbaxp31.Connection = MBAXPLib.enumConnection.com
        AxMbaxp32.Connection = MBAXPLib.enumConnection.com
        AxMbaxp33.Connection = MBAXPLib.enumConnection.com
        AxMbaxp34.Connection = MBAXPLib.enumConnection.com
        AxMbaxp35.Connection = MBAXPLib.enumConnection.com
        AxMbaxp36.Connection = MBAXPLib.enumConnection.com
        AxMbaxp37.Connection = MBAXPLib.enumConnection.com
        AxMbaxp38.Connection = MBAXPLib.enumConnection.com
        AxMbaxp39.Connection = MBAXPLib.enumConnection.com
        AxMbaxp40.Connection = MBAXPLib.enumConnection.com
        AxMbaxp41.Connection = MBAXPLib.enumConnection.com
        AxMbaxp42.Connection = MBAXPLib.enumConnection.com
        AxMbaxp43.Connection = MBAXPLib.enumConnection.com
        AxMbaxp44.Connection = MBAXPLib.enumConnection.com
        AxMbaxp45.Connection = MBAXPLib.enumConnection.com
        AxMbaxp46.Connection = MBAXPLib.enumConnection.com
        AxMbaxp47.Connection = MBAXPLib.enumConnection.com
        AxMbaxp48.Connection = MBAXPLib.enumConnection.com
        AxMbaxp49.Connection = MBAXPLib.enumConnection.com
        AxMbaxp50.Connection = MBAXPLib.enumConnection.com
    End Sub
    ''' <summary>
    ''' Shows or hides every Modbus control of the form; they do their work unseen.
    ''' </summary>
    Private Sub SetPortVisibility(ByVal Visible As Boolean)
        For n = 1 To 50
            CType(Me.GetType().GetProperty("AxMbaxp" & n, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Me), Control).Visible = Visible
        Next
        AxMbaxp51Serial.Visible = Visible
        AxMbaxpRUI1.Visible = Visible
    End Sub

    ''' <summary>
    ''' The serial-line controls, which ConfigureStandardPorts leaves out, also start on the COM
    ''' connection type.
    ''' </summary>
    Private Sub SetFinalPortConnections()
        AxMbaxp51Serial.Connection = MBAXPLib.enumConnection.com
        AxMbaxpRUI1.Connection = MBAXPLib.enumConnection.com
    End Sub

    Private Sub ConfigureEthernetTimeouts()
        ' Initialize Ethernet timeouts for AxMbaxp controls
        AxMbaxp1.DelayBetweenPoll = 200
        AxMbaxp2.DelayBetweenPoll = 200
        AxMbaxp1.ConnectTimeout = 10000
        AxMbaxp2.ConnectTimeout = 10000
        AxMbaxp3.ConnectTimeout = 10000
        AxMbaxp4.ConnectTimeout = 10000
        AxMbaxp5.ConnectTimeout = 10000
        AxMbaxp6.ConnectTimeout = 10000
        AxMbaxp7.ConnectTimeout = 10000
        AxMbaxp8.ConnectTimeout = 10000
        AxMbaxp9.ConnectTimeout = 10000
        AxMbaxp10.ConnectTimeout = 10000
        AxMbaxp11.ConnectTimeout = 10000
        AxMbaxp12.ConnectTimeout = 10000
        AxMbaxp13.ConnectTimeout = 10000
        AxMbaxp14.ConnectTimeout = 10000
        AxMbaxp15.ConnectTimeout = 10000
        AxMbaxp16.ConnectTimeout = 10000
        AxMbaxp17.ConnectTimeout = 10000
        AxMbaxp18.ConnectTimeout = 10000
        AxMbaxp19.ConnectTimeout = 10000
        AxMbaxp20.ConnectTimeout = 10000
        AxMbaxp21.ConnectTimeout = 10000
        AxMbaxp22.ConnectTimeout = 10000
        AxMbaxp23.ConnectTimeout = 10000
        AxMbaxp24.ConnectTimeout = 10000
        AxMbaxp25.ConnectTimeout = 10000
        AxMbaxp26.ConnectTimeout = 10000
        AxMbaxp27.ConnectTimeout = 10000
        AxMbaxp28.ConnectTimeout = 10000
        AxMbaxp29.ConnectTimeout = 10000
        AxMbaxp30.ConnectTimeout = 10000
        AxMbaxp31.ConnectTimeout = 10000
        AxMbaxp32.ConnectTimeout = 10000
        AxMbaxp33.ConnectTimeout = 10000
        AxMbaxp34.ConnectTimeout = 10000
        AxMbaxp35.ConnectTimeout = 10000
        AxMbaxp36.ConnectTimeout = 10000
        AxMbaxp37.ConnectTimeout = 10000
        AxMbaxp38.ConnectTimeout = 10000
        AxMbaxp39.ConnectTimeout = 10000
        AxMbaxp40.ConnectTimeout = 10000
        AxMbaxp41.ConnectTimeout = 10000
        AxMbaxp42.ConnectTimeout = 10000
        AxMbaxp43.ConnectTimeout = 10000
        AxMbaxp44.ConnectTimeout = 10000
        AxMbaxp45.ConnectTimeout = 10000
        AxMbaxp46.ConnectTimeout = 10000
        AxMbaxp47.ConnectTimeout = 10000
        AxMbaxp48.ConnectTimeout = 10000
        AxMbaxp49.ConnectTimeout = 10000
        AxMbaxp50.ConnectTimeout = 10000
    End Sub

#End Region

End Class
