Imports System.IO

''' <summary>
''' Tool to migrate all WELVIMEX settings from XML files to SQLite database
''' </summary>
Partial Public Class SettingsMigrationTool

    ''' <summary>
    ''' Folder and database paths are fixed at construction; every migration and every file
    ''' check reads them, and all three managers below get the same database path.
    ''' </summary>
    Private _databasePath As String
    Private _xmlFolderPath As String
    Private _appSettingsMgr As ApplicationSettingsManager
    Private _welvimexSettingsMgr As WELVIMEXSettingsManager
    Private _dataLogConfigMgr As DataLogConfigurationManager

    ''' <summary>
    ''' Holds one outcome per group that ran, keyed "Menus", "DataLog", "Reports" or
    ''' "SetupInfo"; each run clears it and ShowMigrationSummary reports from it.
    ''' </summary>
    Private _migrationResults As New Dictionary(Of String, MigrationResult)

    ''' <summary>
    ''' Result of a migration operation
    ''' </summary>
    Private Class MigrationResult
        ''' <summary>
        ''' For the 50-unit groups this is true when at least one unit migrated, not when all
        ''' did.
        ''' </summary>
        Public Property Success As Boolean
        ''' <summary>
        ''' Only the per-unit groups set Count; Menus leaves it at 0, so the summary shows no
        ''' item count for it.
        ''' </summary>
        Public Property Count As Integer
        ''' <summary>
        ''' Only a successful Menus migration sets this.
        ''' </summary>
        Public Property FilePath As String
    End Class

    ''' <summary>
    ''' Initialize the migration tool
    ''' </summary>
    Public Sub New(databasePath As String, xmlFolderPath As String)
        ' These must be assigned before InitializeComponents, because the header label shows
        ' both values.
        _databasePath = databasePath
        _xmlFolderPath = xmlFolderPath

        ' Create manager instances
        _appSettingsMgr = New ApplicationSettingsManager(databasePath)
        ' Reports and SetupInfo both go through this manager; DataLog settings use the
        ' separate DataLogConfigurationManager.
        _welvimexSettingsMgr = New WELVIMEXSettingsManager(databasePath)
        _dataLogConfigMgr = New DataLogConfigurationManager(databasePath)

        InitializeComponents()
        ' Must run after InitializeComponents because it writes to rtbLog and disables
        ' checkboxes, which do not exist until then.
        CheckExistingFiles()
    End Sub


    ''' <summary>
    ''' Initialize UI components
    ''' </summary>
    Private Sub InitializeComponents()
        Me.Text = "Settings Migration Tool"
        Me.Size = New Size(900, 700)
        Me.MinimumSize = New Size(800, 600)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Font = New Font("Segoe UI", 9)

        ' Main container
        Dim mainLayout As New TableLayoutPanel With {
            .Dock = DockStyle.Fill,
            .RowCount = 5,
            .ColumnCount = 1,
            .Padding = New Padding(10)
        }
        mainLayout.RowStyles.Add(New RowStyle(SizeType.Absolute, 100))
        mainLayout.RowStyles.Add(New RowStyle(SizeType.Absolute, 120))
        mainLayout.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        mainLayout.RowStyles.Add(New RowStyle(SizeType.Absolute, 40))
        mainLayout.RowStyles.Add(New RowStyle(SizeType.Absolute, 50))

        ' Header panel
        Dim headerPanel As New Panel With {
            .Dock = DockStyle.Fill,
            .BackColor = Color.FromArgb(240, 240, 240)
        }

        Dim lblHeader As New Label With {
            .Text = "Settings Migration Wizard",
            .Font = New Font("Segoe UI", 14, FontStyle.Bold),
            .Location = New Point(10, 10),
            .AutoSize = True
        }
        headerPanel.Controls.Add(lblHeader)

        Dim lblDescription As New Label With {
            .Text = "Migrate XML configuration files to SQLite database." & vbCrLf &
                   $"Database: {System.IO.Path.GetFileName(_databasePath)}" & vbCrLf &
                   $"XML Folder: {_xmlFolderPath}",
            .Location = New Point(10, 40),
            .AutoSize = True,
            .ForeColor = Color.FromArgb(100, 100, 100)
        }
        headerPanel.Controls.Add(lblDescription)

        mainLayout.Controls.Add(headerPanel, 0, 0)

        ' Options group
        Dim optionsGroup As New GroupBox With {
            .Text = "Migration Options",
            .Dock = DockStyle.Fill,
            .Padding = New Padding(10)
        }

        chkMenus = New CheckBox With {
            .Text = "Menu Settings (Menus.XML)",
            .Location = New Point(15, 25),
            .AutoSize = True,
            .Checked = True
        }
        optionsGroup.Controls.Add(chkMenus)

        chkDataLog = New CheckBox With {
            .Text = "Data Log Settings (SettingsWELVIMEX1-50.XML → DataLogSettings)",
            .Location = New Point(15, 50),
            .AutoSize = True,
            .Checked = True
        }
        optionsGroup.Controls.Add(chkDataLog)

        chkReports = New CheckBox With {
            .Text = "Report Settings (ReportSettings1-50.XML)",
            .Location = New Point(15, 75),
            .AutoSize = True,
            .Checked = True
        }
        optionsGroup.Controls.Add(chkReports)

        chkSetupInfo = New CheckBox With {
            .Text = "Setup Info (SettingsWELVIMEX1-50.XML → SetupInfo)",
            .Location = New Point(400, 25),
            .AutoSize = True,
            .Checked = False,
            .Enabled = False  ' Disabled - very large dataset
        }
        Dim lblSetupInfoNote As New Label With {
            .Text = "(Warning: Very large dataset)",
            .Location = New Point(600, 28),
            .AutoSize = True,
            .ForeColor = Color.Red,
            .Font = New Font("Segoe UI", 8)
        }
        optionsGroup.Controls.Add(chkSetupInfo)
        optionsGroup.Controls.Add(lblSetupInfoNote)

        chkDeleteXml = New CheckBox With {
            .Text = "Delete XML files after successful migration (Not recommended)",
            .Location = New Point(400, 75),
            .AutoSize = True,
            .Checked = False
        }
        optionsGroup.Controls.Add(chkDeleteXml)

        mainLayout.Controls.Add(optionsGroup, 0, 1)

        ' Log output
        Dim logGroup As New GroupBox With {
            .Text = "Migration Log",
            .Dock = DockStyle.Fill
        }

        rtbLog = New RichTextBox With {
            .Dock = DockStyle.Fill,
            .ReadOnly = True,
            .Font = New Font("Consolas", 9),
            .BackColor = Color.Black,
            .ForeColor = Color.LightGreen
        }
        logGroup.Controls.Add(rtbLog)
        mainLayout.Controls.Add(logGroup, 0, 2)

        ' Progress and status
        Dim statusPanel As New Panel With {
            .Dock = DockStyle.Fill
        }

        lblStatus = New Label With {
            .Text = "Ready to migrate",
            .Dock = DockStyle.Top,
            .Height = 20,
            .TextAlign = ContentAlignment.MiddleLeft
        }
        statusPanel.Controls.Add(lblStatus)

        progressBar = New ProgressBar With {
            .Dock = DockStyle.Bottom,
            .Height = 20
        }
        statusPanel.Controls.Add(progressBar)

        mainLayout.Controls.Add(statusPanel, 0, 3)

        ' Buttons
        Dim buttonPanel As New FlowLayoutPanel With {
            .Dock = DockStyle.Fill,
            .FlowDirection = FlowDirection.RightToLeft,
            .Padding = New Padding(0, 10, 0, 0)
        }

        btnClose = New Button With {
            .Text = "Close",
            .Size = New Size(100, 35),
            .DialogResult = DialogResult.Cancel
        }
        AddHandler btnClose.Click, AddressOf btnClose_Click
        buttonPanel.Controls.Add(btnClose)

        btnViewDatabase = New Button With {
            .Text = "View Database",
            .Size = New Size(120, 35)
        }
        AddHandler btnViewDatabase.Click, AddressOf btnViewDatabase_Click
        buttonPanel.Controls.Add(btnViewDatabase)

        btnMigrateSelected = New Button With {
            .Text = "Migrate Selected",
            .Size = New Size(130, 35),
            .FlatStyle = FlatStyle.Flat,
            .BackColor = Color.FromArgb(0, 120, 215),
            .ForeColor = Color.White
        }
        AddHandler btnMigrateSelected.Click, AddressOf btnMigrateSelected_Click
        buttonPanel.Controls.Add(btnMigrateSelected)

        btnMigrateAll = New Button With {
            .Text = "Migrate All",
            .Size = New Size(100, 35),
            .FlatStyle = FlatStyle.Flat,
            .BackColor = Color.FromArgb(0, 150, 0),
            .ForeColor = Color.White
        }
        AddHandler btnMigrateAll.Click, AddressOf btnMigrateAll_Click
        buttonPanel.Controls.Add(btnMigrateAll)

        mainLayout.Controls.Add(buttonPanel, 0, 4)

        Me.Controls.Add(mainLayout)
        Me.CancelButton = btnClose
    End Sub
    ''' <summary>
    ''' Check XML files AFTER the UI is initialized
    ''' </summary>
    Private Sub CheckExistingFiles()
        ' Only disables checkboxes and never re-enables them, so a group stays unavailable
        ' until something else sets Enabled back to True.
        LogInfo("=== Checking for XML files ===")
        LogInfo($"XML Folder: {_xmlFolderPath}")

        ' First verify the folder exists
        If Not Directory.Exists(_xmlFolderPath) Then
            ' Returning here skips every per-group check, so all checkboxes keep their current
            ' Enabled state.
            LogWarning($"✗ XML folder not found: {_xmlFolderPath}")
            LogInfo("  Please verify the folder path is correct")
            Return
        End If

        LogInfo($"✓ XML folder exists")

        ' List all XML files found (for debugging)
        Try
            ' This listing is only for the log; each group below does its own search with its
            ' own pattern.
            Dim allXmlFiles = Directory.GetFiles(_xmlFolderPath, "*.xml")
            LogInfo($"Total XML files in folder: {allXmlFiles.Length}")
            If allXmlFiles.Length > 0 Then
                LogInfo("XML files found:")
                ' Lists at most ten names, e.g. 37 files gives ten names plus "... and 27
                ' more".
                For Each xmlFile In allXmlFiles.Take(10) ' Show first 10
                    LogInfo($"  - {IO.Path.GetFileName(xmlFile)}")
                Next
                If allXmlFiles.Length > 10 Then
                    LogInfo($"  ... and {allXmlFiles.Length - 10} more")
                End If
            End If
        Catch ex As Exception
            LogError($"Error listing XML files: {ex.Message}")
        End Try

        ' Check Menus
        Dim menusPath = Path.Combine(_xmlFolderPath, "SettingsF4TM.xml")
        LogInfo("")
        LogInfo("Checking for Menu settings file...")
        If File.Exists(menusPath) Then
            LogSuccess($"✓ Found: {menusPath}")
            Try
                Dim info As New FileInfo(menusPath)
                LogInfo($"  Size: {info.Length:N0} bytes")
                LogInfo($"  Modified: {info.LastWriteTime:yyyy-MM-dd HH:mm:ss}")
            Catch ex As Exception
                LogWarning($"  Could not read file info: {ex.Message}")
            End Try
        Else
            LogWarning($"✗ Not found: SettingsF4TM.xml")
            LogInfo($"  Looked in: {menusPath}")
            ' With this box disabled, Migrate All leaves Menus unchecked.
            chkMenus.Enabled = False
        End If

        ' Check DataLog files (correct pattern: DataLogSettings*.XML)
        LogInfo("")
        LogInfo("Checking for DataLog settings files...")
        ' Lists every file matching the prefix, while MigrateDataLogSettings only opens
        ' DataLogSettings1 to DataLogSettings50.
        Dim dataLogFiles = Directory.GetFiles(_xmlFolderPath, "DataLogSettings*.XML")
        LogInfo($"✓ Found {dataLogFiles.Length} DataLog XML files (DataLogSettings1-50.XML)")
        If dataLogFiles.Length > 0 Then
            LogInfo($"  Examples: {String.Join(", ", dataLogFiles.Take(3).Select(Function(f) IO.Path.GetFileName(f)))}")
        End If
        If dataLogFiles.Length = 0 Then
            LogWarning("  No DataLog files found (looking for DataLogSettings*.XML)")
            chkDataLog.Enabled = False
        End If

        ' Check Setup files (SettingsWELVIMEX*.XML - but excluding SettingsF4TM)
        LogInfo("")
        LogInfo("Checking for Setup settings files...")
        Dim setupFiles = Directory.GetFiles(_xmlFolderPath, "SettingsWELVIMEX*.XML")
        ' The SettingsWELVIMEX* pattern also matches the menu file SettingsF4TM.xml, so it is
        ' removed here to leave only per-unit setup files in the count.
        setupFiles = setupFiles.Where(Function(f) Not f.EndsWith("SettingsF4TM.xml", StringComparison.OrdinalIgnoreCase)).ToArray()
        LogInfo($"✓ Found {setupFiles.Length} Setup XML files (SettingsWELVIMEX1-50.XML)")
        If setupFiles.Length > 0 Then
            LogInfo($"  Examples: {String.Join(", ", setupFiles.Take(3).Select(Function(f) IO.Path.GetFileName(f)))}")
        End If
        If setupFiles.Length = 0 Then
            LogWarning("  No Setup files found")
            ' This box is already disabled when it is created, so this line only matters if
            ' something enables it.
            chkSetupInfo.Enabled = False
        End If

        ' Check Report files
        LogInfo("")
        LogInfo("Checking for Report settings files...")
        Dim reportFiles = Directory.GetFiles(_xmlFolderPath, "ReportSettings*.XML")
        LogInfo($"✓ Found {reportFiles.Length} Report XML files")
        If reportFiles.Length > 0 Then
            LogInfo($"  Examples: {String.Join(", ", reportFiles.Take(3).Select(Function(f) IO.Path.GetFileName(f)))}")
        End If
        If reportFiles.Length = 0 Then
            LogWarning("  No Report files found")
            chkReports.Enabled = False
        End If

        LogInfo("")
        LogInfo("=== File check complete ===")
        LogInfo("Ready to begin migration")
    End Sub

    ''' <summary>
    ''' Handle Migrate All button click
    ''' </summary>
    Private Sub btnMigrateAll_Click(sender As Object, e As EventArgs)
        ' Check all available options
        chkMenus.Checked = chkMenus.Enabled
        ' Migrate All ticks exactly the groups whose files were found; SetupInfo is disabled
        ' when the form is built, so it stays unchecked here.
        chkDataLog.Checked = chkDataLog.Enabled
        chkReports.Checked = chkReports.Enabled
        chkSetupInfo.Checked = chkSetupInfo.Enabled

        ' Then do the normal selected migration
        btnMigrateSelected_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Handle Migrate Selected button click
    ''' </summary>
    Private Sub btnMigrateSelected_Click(sender As Object, e As EventArgs)
        ' Validate at least one option is selected
        If Not chkMenus.Checked AndAlso Not chkDataLog.Checked AndAlso Not chkReports.Checked AndAlso Not chkSetupInfo.Checked Then
            ' Nothing is touched when no group is ticked: the log, the results and the
            ' progress bar keep their previous contents.
            MessageBox.Show("Please select at least one migration option.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Confirm migration
        Dim result = MessageBox.Show(
            "Begin migration?" & vbCrLf & vbCrLf &
            "Selected options will be migrated to the database." & vbCrLf &
            If(chkDeleteXml.Checked, "⚠️ XML files WILL be deleted after migration!", "XML files will be kept as backup."),
            "Confirm Migration",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question)

        ' Anything other than Yes, including closing the dialog, cancels before any control,
        ' log or result changes.
        If result <> DialogResult.Yes Then Return

        ' Disable controls during migration
        DisableControls()

        ' The Finally block always runs EnableControls, so the controls come back even if a
        ' migration step throws.
        Try
            ' Clear log and results
            _migrationResults.Clear()
            rtbLog.Clear()

            LogHeader("=== MIGRATION STARTED ===")
            LogInfo($"Database: {_databasePath}")
            LogInfo($"Timestamp: {DateTime.Now:yyyy-MM-dd HH:mm:ss}")
            LogInfo("")

            ' Calculate total steps for progress
            Dim totalSteps As Integer = 0
            ' The step counts must match the amounts added to currentStep below. For example,
            ' Menus, DataLog and Reports give 1 + 50 + 50 = 101.
            If chkMenus.Checked Then totalSteps += 1
            If chkDataLog.Checked Then totalSteps += 50  ' WELVIMEX1-50
            If chkReports.Checked Then totalSteps += 50
            If chkSetupInfo.Checked Then totalSteps += 50

            progressBar.Maximum = totalSteps
            progressBar.Value = 0

            ' Each group starts at the sum of the steps before it. In the 101-step example,
            ' DataLog covers 2 to 51 and Reports covers 52 to 101.
            Dim currentStep As Integer = 0

            ' Migrate Menus
            If chkMenus.Checked Then
                ' The callee only reads currentStep, so the caller advances it by the same
                ' amount that was added to totalSteps.
                MigrateMenus(currentStep)
                currentStep += 1
            End If

            ' Migrate DataLog
            If chkDataLog.Checked Then
                MigrateDataLogSettings(currentStep)
                currentStep += 50
            End If

            ' Migrate Reports
            If chkReports.Checked Then
                MigrateReportSettings(currentStep)
                currentStep += 50
            End If

            ' Migrate SetupInfo
            If chkSetupInfo.Checked Then
                MigrateSetupInfo(currentStep)
                currentStep += 50
            End If

            ' Show summary
            ShowMigrationSummary()

        Catch ex As Exception
            ' Per-group methods catch their own exceptions, so this only sees errors raised
            ' outside them; ShowMigrationSummary is then skipped.
            LogError($"Migration error: {ex.Message}")
            MessageBox.Show($"Migration error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            EnableControls()
            ' Fills the bar on every exit path, including failures, so it never shows a
            ' partial run once finished.
            progressBar.Value = progressBar.Maximum
            lblStatus.Text = "Migration complete"
        End Try
    End Sub

    ''' <summary>
    ''' Migrate Menu settings
    ''' </summary>
    Private Sub MigrateMenus(ByRef currentStep As Integer)
        LogHeader("--- Migrating Menu Settings ---")
        lblStatus.Text = "Migrating menu settings..."

        Try
            Dim menusPath = Path.Combine(_xmlFolderPath, "SettingsF4TM.xml")

            ' Debug: Show what path we're checking
            LogInfo($"Looking for menu file: {menusPath}")

            If File.Exists(menusPath) Then
                LogInfo($"✓ File exists")

                ' Show file info
                Try
                    Dim info As New FileInfo(menusPath)
                    LogInfo($"  File size: {info.Length:N0} bytes")
                    LogInfo($"  Last modified: {info.LastWriteTime:yyyy-MM-dd HH:mm:ss}")
                Catch ex As Exception
                    LogWarning($"  Could not read file info: {ex.Message}")
                End Try

                LogInfo("Calling MigrateMenusFromXML...")

                ' A False return and an exception thrown from here both record Menus as
                ' failed, through different branches.
                If _appSettingsMgr.MigrateMenusFromXML(menusPath) Then
                    LogSuccess("✓ Menu settings migrated successfully")

                    ' Verify by trying to load
                    Try
                        LogInfo("Verifying migration...")
                        ' The result is only logged; a failed check does not change the
                        ' Success recorded below.
                        Dim testLoad = _appSettingsMgr.LoadMenuSettings()
                        If testLoad IsNot Nothing Then
                            LogSuccess("✓ Verification successful - menu settings can be loaded from database")
                        Else
                            LogWarning("⚠ Verification warning - could not load menu settings from database")
                        End If
                    Catch ex As Exception
                        LogWarning($"⚠ Verification error: {ex.Message}")
                    End Try

                    ' Recorded before any deletion, so a failed delete is logged but leaves
                    ' the result as success.
                    _migrationResults("Menus") = New MigrationResult With {
                        .Success = True,
                        .FilePath = menusPath
                    }

                    ' Deletion is reachable only inside the successful-migration branch, so a
                    ' failed migration never deletes its source file.
                    If chkDeleteXml.Checked Then
                        Try
                            File.Delete(menusPath)
                            LogWarning($"  Deleted: {menusPath}")
                        Catch ex As Exception
                            LogError($"  Error deleting file: {ex.Message}")
                        End Try
                    End If
                Else
                    LogError("✗ Failed to migrate menu settings")
                    LogError("  Check Debug output window for detailed error messages")
                    _migrationResults("Menus") = New MigrationResult With {
                        .Success = False
                    }
                End If
            Else
                LogWarning("✗ Menu settings file not found")
                LogWarning($"  Expected: {menusPath}")
                LogWarning("  Please verify the file exists and the path is correct")

                ' List what files ARE in the directory to help debug
                Try
                    LogInfo($"Files in {_xmlFolderPath}:")
                    Dim files = Directory.GetFiles(_xmlFolderPath, "*.xml")
                    For Each xmlFile In files.Take(10)
                        LogInfo($"  - {System.IO.Path.GetFileName(xmlFile)}")
                    Next
                Catch ex As Exception
                    LogError($"  Error listing files: {ex.Message}")
                End Try
            End If

        Catch ex As Exception
            LogError($"✗✗✗ EXCEPTION during menu migration ✗✗✗")
            LogError($"  Exception Type: {ex.GetType().Name}")
            LogError($"  Message: {ex.Message}")
            If ex.InnerException IsNot Nothing Then
                LogError($"  Inner Exception: {ex.InnerException.Message}")
            End If
            LogError($"  Stack Trace:")
            ' Uses the string-separator overload of Split, which breaks only on the full CR LF
            ' pair.
            For Each line In ex.StackTrace.Split({vbCrLf}, StringSplitOptions.None)
                LogError($"    {line}")
            Next

            _migrationResults("Menus") = New MigrationResult With {
                .Success = False
            }
        End Try

        ' Menus counts as one step, so this moves the bar from currentStep to currentStep + 1.
        progressBar.Value = currentStep + 1
        ' Lets the window repaint the log and bar, because the migration runs on the UI
        ' thread.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Migrate DataLog settings WELVIMEX1-50
    ''' </summary>
    Private Sub MigrateDataLogSettings(ByRef currentStep As Integer)
        LogHeader("--- Migrating DataLog Settings (WELVIMEX1-50) ---")
        LogInfo("Looking for DataLogSettings*.XML files...")

        Dim successCount As Integer = 0
        Dim failCount As Integer = 0
        Dim notFoundCount As Integer = 0

        ' Always tries units 1 to 50 whatever files exist; i is both the number in the file
        ' name and the unit number given to the manager.
        For i = 1 To 50
            lblStatus.Text = $"Migrating DataLog settings for WELVIMEX{i}..."

            Try
                Dim xmlPath = Path.Combine(_xmlFolderPath, $"DataLogSettings{i}.XML")

                If File.Exists(xmlPath) Then
                    ' Use the DataLog manager, NOT WELVIMEX manager!
                    If _dataLogConfigMgr.MigrateFromXML(xmlPath, i) Then
                        LogInfo($"✓ WELVIMEX{i} DataLog settings migrated")
                        successCount += 1

                        If chkDeleteXml.Checked Then
                            Try
                                File.Delete(xmlPath)
                            Catch ex As Exception
                                LogWarning($"  Could not delete {xmlPath}: {ex.Message}")
                            End Try
                        End If
                    Else
                        LogWarning($"✗ WELVIMEX{i} failed - check Debug output for details")
                        failCount += 1
                    End If
                Else
                    ' A missing file is neither logged nor counted as a failure; it only adds
                    ' to the Not Found total shown below.
                    notFoundCount += 1
                End If

            Catch ex As Exception
                LogError($"✗ WELVIMEX{i} exception: {ex.Message}")
                failCount += 1
            End Try

            ' Advances one step per unit whether the file was found, migrated or failed, so
            ' the group always ends at currentStep + 50.
            progressBar.Value = currentStep + i
            ' Pumps messages only every tenth unit, so the log and bar update in bursts of ten
            ' during this loop.
            If i Mod 10 = 0 Then Application.DoEvents()
        Next

        LogInfo("")
        LogInfo("DataLog Settings Summary:")
        LogInfo($"  Succeeded: {successCount}")
        LogInfo($"  Failed: {failCount}")
        LogInfo($"  Not Found: {notFoundCount}")

        If notFoundCount > 0 Then
            LogWarning("")
            LogWarning("💡 Note: DataLog settings are in DataLogSettings*.XML files")
            LogWarning("   (NOT in SettingsWELVIMEX*.XML - those contain SetupInfo)")
        End If

        ' For example, 3 succeeded and 2 failed gives SUCCESS with 3 items, and 0 succeeded
        ' gives FAILED even when every file was simply absent.
        _migrationResults("DataLog") = New MigrationResult With {
            .Success = successCount > 0,
            .Count = successCount
        }
    End Sub

    ''' <summary>
    ''' Migrate Report settings WELVIMEX1-50
    ''' </summary>
    Private Sub MigrateReportSettings(ByRef currentStep As Integer)
        LogHeader("--- Migrating Report Settings (WELVIMEX1-50) ---")

        Dim successCount As Integer = 0
        Dim failCount As Integer = 0

        ' Follows the same 1 to 50 loop as DataLog, but missing files are not counted at all,
        ' and messages are pumped on every unit.
        For i = 1 To 50
            lblStatus.Text = $"Migrating Report settings for WELVIMEX{i}..."

            Try
                Dim xmlPath = Path.Combine(_xmlFolderPath, $"ReportSettings{i}.XML")

                If File.Exists(xmlPath) Then
                    If _welvimexSettingsMgr.MigrateReportFromXML(xmlPath, i) Then
                        LogInfo($"✓ WELVIMEX{i} Report settings migrated")
                        successCount += 1

                        If chkDeleteXml.Checked Then
                            Try
                                File.Delete(xmlPath)
                                LogWarning($"  Deleted: {xmlPath}")
                            Catch ex As Exception
                                LogWarning($"  Could not delete {xmlPath}: {ex.Message}")
                            End Try
                        End If
                    Else
                        LogWarning($"✗ WELVIMEX{i} failed")
                        failCount += 1
                    End If
                End If

            Catch ex As Exception
                LogError($"✗ WELVIMEX{i} error: {ex.Message}")
                failCount += 1
            End Try

            progressBar.Value = currentStep + i
            Application.DoEvents()
        Next

        LogInfo($"Report Settings: {successCount} succeeded, {failCount} failed")

        _migrationResults("Reports") = New MigrationResult With {
            .Success = successCount > 0,
            .Count = successCount
        }
    End Sub

    ''' <summary>
    ''' Migrate SetupInfo WELVIMEX1-50
    ''' </summary>
    Private Sub MigrateSetupInfo(ByRef currentStep As Integer)
        LogHeader("--- Migrating SetupInfo (WELVIMEX1-50) ---")
        LogWarning("⚠️ Large dataset - this may take several minutes...")

        Dim successCount As Integer = 0
        Dim failCount As Integer = 0

        For i = 1 To 50
            lblStatus.Text = $"Migrating SetupInfo for WELVIMEX{i}..."

            Try
                ' Numeric names such as SettingsWELVIMEX7.XML never equal the menu file name, so no
                ' exclusion is needed here, unlike the file check.
                Dim xmlPath = Path.Combine(_xmlFolderPath, $"SettingsWELVIMEX{i}.XML")

                If File.Exists(xmlPath) Then
                    If _welvimexSettingsMgr.MigrateSetupInfoFromXML(xmlPath, i) Then
                        LogInfo($"✓ WELVIMEX{i} SetupInfo migrated")
                        successCount += 1

                        If chkDeleteXml.Checked Then
                            Try
                                File.Delete(xmlPath)
                                LogWarning($"  Deleted: {xmlPath}")
                            Catch ex As Exception
                                LogWarning($"  Could not delete {xmlPath}: {ex.Message}")
                            End Try
                        End If
                    Else
                        LogWarning($"✗ WELVIMEX{i} failed")
                        failCount += 1
                    End If
                End If

            Catch ex As Exception
                LogError($"✗ WELVIMEX{i} error: {ex.Message}")
                failCount += 1
            End Try

            ' Same progress rule as the other per-unit groups: one step per unit, ending at
            ' currentStep + 50.
            progressBar.Value = currentStep + i
            Application.DoEvents()
        Next

        LogInfo($"SetupInfo: {successCount} succeeded, {failCount} failed")

        _migrationResults("SetupInfo") = New MigrationResult With {
            .Success = successCount > 0,
            .Count = successCount
        }
    End Sub

    ''' <summary>
    ''' Show migration summary
    ''' </summary>
    Private Sub ShowMigrationSummary()
        LogHeader("=== MIGRATION COMPLETE ===")
        LogInfo("")
        LogInfo("Summary:")

        ' Lists only the groups that ran in this pass, because the dictionary was cleared at
        ' the start.
        For Each kvp In _migrationResults
            Dim status = If(kvp.Value.Success, "✓ SUCCESS", "✗ FAILED")
            Dim count = If(kvp.Value.Count > 0, $" ({kvp.Value.Count} items)", "")
            LogInfo($"  {kvp.Key}: {status}{count}")
        Next

        LogInfo("")
        LogInfo($"Completed: {DateTime.Now:yyyy-MM-dd HH:mm:ss}")

        ' Shown whatever the per-group outcomes were; the log lines above carry the actual
        ' results.
        MessageBox.Show("Migration complete! Check the log for details.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#Region "Logging Helpers"
    Private Sub LogHeader(text As String)
        ' Setting the selection colour and font before AppendText makes the appended text take
        ' them, because the selection sits at the end of the text.
        rtbLog.SelectionColor = Color.Cyan
        rtbLog.SelectionFont = New Font(rtbLog.Font, FontStyle.Bold)
        rtbLog.AppendText(text & vbCrLf)
        ' Resets to regular so later log lines, which set only the colour, are not bold.
        rtbLog.SelectionFont = New Font(rtbLog.Font, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Sets only the colour and relies on the previous helper having reset the font to regular.
    ''' </summary>
    Private Sub LogInfo(text As String)
        rtbLog.SelectionColor = Color.LightGreen
        rtbLog.AppendText(text & vbCrLf)
        rtbLog.ScrollToCaret()
    End Sub

    Private Sub LogSuccess(text As String)
        rtbLog.SelectionColor = Color.LightGreen
        rtbLog.SelectionFont = New Font(rtbLog.Font, FontStyle.Bold)
        rtbLog.AppendText(text & vbCrLf)
        rtbLog.SelectionFont = New Font(rtbLog.Font, FontStyle.Regular)
        rtbLog.ScrollToCaret()
    End Sub

    Private Sub LogWarning(text As String)
        rtbLog.SelectionColor = Color.Yellow
        rtbLog.AppendText(text & vbCrLf)
        rtbLog.ScrollToCaret()
    End Sub

    Private Sub LogError(text As String)
        rtbLog.SelectionColor = Color.Red
        rtbLog.AppendText(text & vbCrLf)
        rtbLog.ScrollToCaret()
    End Sub
#End Region

#Region "UI Control Management"
    ''' <summary>
    ''' Stops the buttons and options from being changed while the synchronous migration pumps
    ''' messages through DoEvents.
    ''' </summary>
    Private Sub DisableControls()
        btnMigrateAll.Enabled = False
        btnMigrateSelected.Enabled = False
        chkMenus.Enabled = False
        chkDataLog.Enabled = False
        chkReports.Enabled = False
        chkSetupInfo.Enabled = False
        chkDeleteXml.Enabled = False
    End Sub

    ''' <summary>
    ''' Re-enables the option boxes unconditionally and then lets CheckExistingFiles disable any
    ''' group whose files are now gone, for example after deletion.
    ''' </summary>
    Private Sub EnableControls()
        btnMigrateAll.Enabled = True
        btnMigrateSelected.Enabled = True
        chkMenus.Enabled = True
        chkDataLog.Enabled = True
        chkReports.Enabled = True
        ' This also appends a fresh file check to the log after the summary. chkSetupInfo is
        ' not re-enabled here, so it keeps the disabled state set by DisableControls.
        CheckExistingFiles()
        chkDeleteXml.Enabled = True
    End Sub
#End Region

    ''' <summary>
    ''' View the SQLite database file location in Explorer
    ''' </summary>
    Private Sub btnViewDatabase_Click(sender As Object, e As EventArgs)
        Try
            If File.Exists(_databasePath) Then
                ' The /select switch opens the containing folder with the database file
                ' highlighted; the quotes keep paths with spaces as one argument.
                System.Diagnostics.Process.Start("explorer.exe", $"/select,""{_databasePath}""")
            Else
                MessageBox.Show("Database file not found.", "Info")
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Close the form
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        ' btnClose is also the form's CancelButton, so pressing Esc reaches the same close.
        Me.Close()
    End Sub

End Class
