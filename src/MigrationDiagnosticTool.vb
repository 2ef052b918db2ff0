Imports System.IO
Imports System.Text
Imports System.Data.SQLite

''' <summary>
''' Migration diagnostic tool to verify database and XML settings after migration
''' </summary>
Public Class MigrationDiagnosticTool

    ''' <summary>
    ''' Holds a plain-text copy of every logged line alongside the coloured display, so the saved
    ''' report matches what was shown without the formatting; RunAllTests clears it at the start of
    ''' each run.
    ''' </summary>
    Private _testResults As New StringBuilder()
    ''' <summary>
    ''' Used by tests 2, 3 and 4; it always points at the same fixed file under the machine-wide
    ''' application data folder.
    ''' </summary>
    Private _databasePath As String
    ''' <summary>
    ''' Used by tests 5 to 8, which look for the menu settings file and other XML files directly
    ''' inside this folder.
    ''' </summary>
    Private _xmlFolderPath As String

    ''' <summary>
    ''' Only computes paths and builds the UI; no test runs until the Run button is pressed or a
    ''' caller invokes RunAllTests.
    ''' </summary>
    Public Sub New()
        _databasePath = Path.Combine(
        Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
        "ProcessView",
        "ProcessData.db")
        _xmlFolderPath = Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
            "ProcessView\Settings")

        InitializeComponents()
    End Sub

    Private Sub InitializeComponents()
        Me.Text = "Migration Diagnostic Tool"
        Me.Size = New Size(900, 700)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Font = New Font("Segoe UI", 9)

        Dim mainTable As New TableLayoutPanel()
        mainTable.Dock = DockStyle.Fill
        mainTable.RowCount = 3
        mainTable.ColumnCount = 1
        mainTable.Padding = New Padding(10)
        mainTable.RowStyles.Add(New RowStyle(SizeType.Absolute, 60))
        mainTable.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        mainTable.RowStyles.Add(New RowStyle(SizeType.Absolute, 50))

        Dim headerPanel As New Panel()
        headerPanel.Dock = DockStyle.Fill

        Dim lblTitle As New Label()
        lblTitle.Text = "Migration Environment Diagnostics"
        lblTitle.Font = New Font("Segoe UI", 14, FontStyle.Bold)
        lblTitle.Location = New Point(10, 10)
        lblTitle.AutoSize = True
        headerPanel.Controls.Add(lblTitle)

        Dim lblSubtitle As New Label()
        lblSubtitle.Text = "This tool will check your environment and report any issues"
        lblSubtitle.Location = New Point(10, 35)
        lblSubtitle.AutoSize = True
        lblSubtitle.ForeColor = Color.Gray
        headerPanel.Controls.Add(lblSubtitle)

        mainTable.Controls.Add(headerPanel, 0, 0)

        Dim resultsGroup As New GroupBox()
        resultsGroup.Text = "Test Results"
        resultsGroup.Dock = DockStyle.Fill

        rtbResults = New RichTextBox()
        rtbResults.Dock = DockStyle.Fill
        rtbResults.ReadOnly = True
        rtbResults.Font = New Font("Consolas", 9)
        rtbResults.BackColor = Color.Black
        rtbResults.ForeColor = Color.LightGreen
        resultsGroup.Controls.Add(rtbResults)

        mainTable.Controls.Add(resultsGroup, 0, 1)

        Dim buttonPanel As New FlowLayoutPanel()
        buttonPanel.Dock = DockStyle.Fill
        buttonPanel.FlowDirection = FlowDirection.RightToLeft

        btnClose = New Button()
        btnClose.Text = "Close"
        btnClose.Size = New Size(100, 35)
        btnClose.DialogResult = DialogResult.Cancel
        buttonPanel.Controls.Add(btnClose)

        btnSaveReport = New Button()
        btnSaveReport.Text = "Save Report"
        btnSaveReport.Size = New Size(120, 35)
        buttonPanel.Controls.Add(btnSaveReport)

        btnRunTests = New Button()
        btnRunTests.Text = "Run All Tests"
        btnRunTests.Size = New Size(130, 35)
        btnRunTests.BackColor = Color.FromArgb(0, 120, 215)
        btnRunTests.ForeColor = Color.White
        btnRunTests.FlatStyle = FlatStyle.Flat
        buttonPanel.Controls.Add(btnRunTests)

        mainTable.Controls.Add(buttonPanel, 0, 2)

        Me.Controls.Add(mainTable)
        Me.CancelButton = btnClose
    End Sub

    ''' <summary>
    ''' Runs every check in a fixed order, with each test in its own Try block, so a failure in one
    ''' is logged and the rest still run.
    ''' </summary>
    Public Sub RunAllTests()
        ' Both buffers are cleared so a second run replaces the previous output instead of
        ' appending to it; otherwise the saved report would contain several runs.
        _testResults.Clear()
        rtbResults.Clear()
        LogHeader("=== MIGRATION ENVIRONMENT DIAGNOSTICS ===")
        ' Uses local time, the same clock as the default file name in the save dialog.
        LogInfo($"Run Date: {DateTime.Now:yyyy-MM-dd HH:mm:ss}")
        LogInfo("")

        Test1_SystemInfo()
        Test2_DatabasePath()
        Test3_DatabaseConnection()
        Test4_DatabaseTables()
        Test5_XMLFolderPath()
        Test6_XMLFiles()
        Test7_MenuFileCheck()
        Test8_XMLDeserialization()

        LogHeader("=== DIAGNOSTIC COMPLETE ===")
        LogInfo("")
        LogInfo("Review the results above to identify any issues.")
    End Sub

    ''' <summary>
    ''' Only reads environment values, so the catch branch is reached just if one of them throws.
    ''' </summary>
    Private Sub Test1_SystemInfo()
        LogHeader("TEST 1: System Information")
        Try
            LogInfo($"  OS Version: {Environment.OSVersion}")
            LogInfo($"  .NET Version: {Environment.Version}")
            LogInfo($"  Machine Name: {Environment.MachineName}")
            LogInfo($"  User Name: {Environment.UserName}")
            LogInfo($"  Common App Data: {Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)}")
            LogSuccess("  ✓ System info retrieved")
        Catch ex As Exception
            LogError($"  ✗ Error: {ex.Message}")
        End Try
        LogInfo("")
    End Sub

    ''' <summary>
    ''' Only reports on the file; unlike tests 3 and 4 it never opens it.
    ''' </summary>
    Private Sub Test2_DatabasePath()
        LogHeader("TEST 2: Database Path")
        Try
            LogInfo($"  Database Path: {_databasePath}")
            LogInfo($"  Directory Exists: {Directory.Exists(Path.GetDirectoryName(_databasePath))}")
            LogInfo($"  File Exists: {File.Exists(_databasePath)}")

            ' Size and timestamps are read only when the file exists, because FileInfo.Length
            ' throws for a missing file.
            If File.Exists(_databasePath) Then
                Dim dbFileInfo As New FileInfo(_databasePath)
                LogInfo($"  File Size: {dbFileInfo.Length:N0} bytes")
                LogInfo($"  Created: {dbFileInfo.CreationTime:yyyy-MM-dd HH:mm:ss}")
                LogInfo($"  Modified: {dbFileInfo.LastWriteTime:yyyy-MM-dd HH:mm:ss}")
                LogSuccess("  ✓ Database file exists")
            Else
                LogWarning("  ⚠ Database file does not exist (will be created on first save)")
            End If
        Catch ex As Exception
            LogError($"  ✗ Error: {ex.Message}")
        End Try
        LogInfo("")
    End Sub

    ''' <summary>
    ''' Opens and closes a connection once, to show whether SQLite can open the file at all.
    ''' </summary>
    Private Sub Test3_DatabaseConnection()
        LogHeader("TEST 3: Database Connection")
        Try
            ' Checking first keeps Open from running on a missing path, where System.Data.SQLite
            ' would by default create a new empty database file.
            If Not File.Exists(_databasePath) Then
                LogWarning("  ⚠ Skipped: Database file doesn't exist yet")
                LogInfo("")
                Return
            End If

            Dim connectionString = $"Data Source={_databasePath};Version=3;"

            Using connection As New SQLiteConnection(connectionString)
                connection.Open()
                LogSuccess("  ✓ Connection opened successfully")
                LogInfo($"  SQLite Version: {connection.ServerVersion}")
            End Using
        Catch ex As Exception
            LogError($"  ✗ Connection failed: {ex.Message}")
            LogError($"  Exception Type: {ex.GetType().Name}")
        End Try
        LogInfo("")
    End Sub

    ''' <summary>
    ''' Reuses one connection for every table; an exception on any table jumps to the outer catch
    ''' and skips the tables after it.
    ''' </summary>
    Private Sub Test4_DatabaseTables()
        LogHeader("TEST 4: Database Tables")
        Try
            If Not File.Exists(_databasePath) Then
                LogWarning("  ⚠ Skipped: Database file doesn't exist yet")
                LogInfo("")
                Return
            End If

            Dim connectionString = $"Data Source={_databasePath};Version=3;"

            Using connection As New SQLiteConnection(connectionString)
                connection.Open()

                Dim checkTables = {"ApplicationSettings", "WELVIMEXSettings", "DataLogConfigurations", "DataLogSettings"}
                For Each tableName In checkTables
                    ' The sqlite_master lookup returns the table name as a single value, or
                    ' Nothing when no row matches, which ExecuteScalar reports as a null result.
                    Using checkCmd As New SQLiteCommand($"SELECT name FROM sqlite_master WHERE type='table' AND name='{tableName}'", connection)
                        Dim result = checkCmd.ExecuteScalar()

                        ' Rows are counted only for tables that exist, since COUNT(*) on a missing
                        ' table would throw and end the loop early.
                        If result IsNot Nothing Then
                            Using countCmd As New SQLiteCommand($"SELECT COUNT(*) FROM {tableName}", connection)
                                Dim count = Convert.ToInt32(countCmd.ExecuteScalar())
                                LogSuccess($"  ✓ Table '{tableName}' exists ({count} rows)")
                            End Using
                        Else
                            LogWarning($"  ⚠ Table '{tableName}' does not exist (will be created on first use)")
                        End If
                    End Using
                Next
            End Using
        Catch ex As Exception
            LogError($"  ✗ Error checking tables: {ex.Message}")
        End Try
        LogInfo("")
    End Sub

    ''' <summary>
    ''' The two counts can differ: "*.*" counts every file in the folder and "*.xml" only the XML
    ''' ones, and neither search looks in subfolders.
    ''' </summary>
    Private Sub Test5_XMLFolderPath()
        LogHeader("TEST 5: XML Folder Path")
        Try
            LogInfo($"  XML Folder: {_xmlFolderPath}")
            LogInfo($"  Exists: {Directory.Exists(_xmlFolderPath)}")

            If Directory.Exists(_xmlFolderPath) Then
                Dim allFiles = Directory.GetFiles(_xmlFolderPath, "*.*")
                LogInfo($"  Total Files: {allFiles.Length}")

                Dim xmlFiles = Directory.GetFiles(_xmlFolderPath, "*.xml")
                LogInfo($"  XML Files: {xmlFiles.Length}")
                LogSuccess("  ✓ XML folder accessible")
            Else
                LogError("  ✗ XML folder does not exist!")
            End If
        Catch ex As Exception
            LogError($"  ✗ Error: {ex.Message}")
        End Try
        LogInfo("")
    End Sub

    ''' <summary>
    ''' Lists at most 20 names to keep the output short; for example, 27 files give 20 lines and
    ''' then "... and 7 more files".
    ''' </summary>
    Private Sub Test6_XMLFiles()
        LogHeader("TEST 6: XML Files Inventory")
        Try
            If Not Directory.Exists(_xmlFolderPath) Then
                LogError("  ✗ XML folder doesn't exist")
                LogInfo("")
                Return
            End If

            Dim xmlFiles = Directory.GetFiles(_xmlFolderPath, "*.xml")

            If xmlFiles.Length = 0 Then
                LogWarning("  ⚠ No XML files found")
                LogInfo("")
                Return
            End If

            LogInfo($"  Found {xmlFiles.Length} XML files:")
            ' Take comes from LINQ; the total in the success line below still counts every file,
            ' not only the ones listed.
            For Each filePath In xmlFiles.Take(20)
                Dim fileName = Path.GetFileName(filePath)
                Dim xmlFileInfo As New FileInfo(filePath)
                LogInfo($"    - {fileName} ({xmlFileInfo.Length:N0} bytes)")
            Next
            If xmlFiles.Length > 20 Then
                LogInfo($"    ... and {xmlFiles.Length - 20} more files")
            End If
            LogSuccess($"  ✓ Found {xmlFiles.Length} XML files")
        Catch ex As Exception
            LogError($"  ✗ Error: {ex.Message}")
        End Try
        LogInfo("")
    End Sub

    ''' <summary>
    ''' The fixed name SettingsF4TM.xml is the same file test 8 deserializes.
    ''' </summary>
    Private Sub Test7_MenuFileCheck()
        LogHeader("TEST 7: Menu Settings File")
        Try
            Dim menuPath = Path.Combine(_xmlFolderPath, "SettingsF4TM.xml")

            LogInfo($"  Looking for: {menuPath}")

            If File.Exists(menuPath) Then
                Dim menuFileInfo As New FileInfo(menuPath)
                LogSuccess("  ✓ Menu settings file found")
                LogInfo($"    Size: {menuFileInfo.Length:N0} bytes")
                LogInfo($"    Modified: {menuFileInfo.LastWriteTime:yyyy-MM-dd HH:mm:ss}")

                ' A nested Try keeps a read failure separate from the lookup, so the size and date
                ' already logged stay in the output.
                Try
                    Dim xmlContent = File.ReadAllText(menuPath)
                    LogInfo($"    Content length: {xmlContent.Length} characters")
                    ' Math.Min keeps Substring within range for short files; for example, a
                    ' 40-character file is shown whole and an empty file gives an empty preview.
                    LogInfo($"    First 100 chars: {xmlContent.Substring(0, Math.Min(100, xmlContent.Length))}")
                    LogSuccess("  ✓ File is readable")
                Catch ex As Exception
                    LogError($"  ✗ Cannot read file: {ex.Message}")
                End Try
            Else
                LogError("  ✗ Menu settings file NOT FOUND")
                LogInfo("  Expected filename: SettingsF4TM.xml")
                ' When the expected file is missing, files matching "Settings*M*.xml" are listed
                ' to help spot a file with a different name.
                If Directory.Exists(_xmlFolderPath) Then
                    Dim similar = Directory.GetFiles(_xmlFolderPath, "Settings*M*.xml")
                    If similar.Length > 0 Then
                        LogWarning("  Similar files found:")
                        For Each f In similar
                            LogWarning($"    - {Path.GetFileName(f)}")
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            LogError($"  ✗ Error: {ex.Message}")
        End Try
        LogInfo("")
    End Sub

    ''' <summary>
    ''' Skips the test when the file is missing, so test 7 is the one that reports that as an error.
    ''' </summary>
    Private Sub Test8_XMLDeserialization()
        LogHeader("TEST 8: XML Deserialization Test")
        Try
            Dim menuPath = Path.Combine(_xmlFolderPath, "SettingsF4TM.xml")

            If Not File.Exists(menuPath) Then
                LogWarning("  ⚠ Skipped: Menu file doesn't exist")
                LogInfo("")
                Return
            End If

            LogInfo("  Testing MenuMgr deserialization...")
            ' The serializer is built for MenuMgr, so a root element or structure that does not
            ' match that type makes Deserialize throw, and the catch below reports it.
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(MenuMgr))
            Using reader As New StreamReader(menuPath)
                Dim menu As MenuMgr = DirectCast(serializer.Deserialize(reader), MenuMgr)

                If menu IsNot Nothing Then
                    LogSuccess("  ✓ Deserialization successful")
                    ' Reflection shows the first five public properties in the order GetProperties
                    ' returns them, as a quick check that values were filled in.
                    Dim props = menu.GetType().GetProperties()
                    LogInfo($"    MenuMgr has {props.Length} properties")
                    LogInfo("    Sample properties:")
                    For Each prop In props.Take(5)
                        Dim value = prop.GetValue(menu, Nothing)
                        LogInfo($"      {prop.Name} = {value} ({prop.PropertyType.Name})")
                    Next
                Else
                    LogError("  ✗ Deserialization returned null")
                End If
            End Using
        Catch ex As Exception
            LogError($"  ✗ Deserialization failed: {ex.Message}")
            LogError($"  Exception Type: {ex.GetType().Name}")
            ' XmlSerializer usually wraps the real parsing error in an InvalidOperationException,
            ' so the inner message often holds the useful detail.
            If ex.InnerException IsNot Nothing Then
                LogError($"  Inner Exception: {ex.InnerException.Message}")
            End If
        End Try
        LogInfo("")
    End Sub

    ''' <summary>
    ''' Every Log helper sets the colour, and sometimes bold, at the caret before AppendText so the
    ''' new line takes that formatting, then writes the same text to the plain report buffer.
    ''' </summary>
    Private Sub LogHeader(text As String)
        _testResults.AppendLine(text)
        rtbResults.SelectionColor = Color.Cyan
        rtbResults.SelectionFont = New Font(rtbResults.Font, FontStyle.Bold)
        rtbResults.AppendText(text & vbCrLf)
        ' Going back to regular weight matters because LogInfo and LogWarning set only the colour
        ' and would otherwise keep the bold from the previous line.
        rtbResults.SelectionFont = New Font(rtbResults.Font, FontStyle.Regular)
        ' Keeps the newest line in view while the output grows.
        rtbResults.ScrollToCaret()
    End Sub

    Private Sub LogInfo(text As String)
        _testResults.AppendLine(text)
        rtbResults.SelectionColor = Color.LightGreen
        rtbResults.AppendText(text & vbCrLf)
        rtbResults.ScrollToCaret()
    End Sub

    Private Sub LogSuccess(text As String)
        _testResults.AppendLine(text)
        rtbResults.SelectionColor = Color.LightGreen
        rtbResults.SelectionFont = New Font(rtbResults.Font, FontStyle.Bold)
        rtbResults.AppendText(text & vbCrLf)
        rtbResults.SelectionFont = New Font(rtbResults.Font, FontStyle.Regular)
        rtbResults.ScrollToCaret()
    End Sub

    Private Sub LogWarning(text As String)
        _testResults.AppendLine(text)
        rtbResults.SelectionColor = Color.Yellow
        rtbResults.AppendText(text & vbCrLf)
        rtbResults.ScrollToCaret()
    End Sub

    Private Sub LogError(text As String)
        _testResults.AppendLine(text)
        rtbResults.SelectionColor = Color.Red
        rtbResults.SelectionFont = New Font(rtbResults.Font, FontStyle.Bold)
        rtbResults.AppendText(text & vbCrLf)
        rtbResults.SelectionFont = New Font(rtbResults.Font, FontStyle.Regular)
        rtbResults.ScrollToCaret()
    End Sub

    Private Sub btnRunTests_Click(sender As Object, e As EventArgs) Handles btnRunTests.Click
        RunAllTests()
    End Sub
    ''' <summary>
    ''' Saves the plain-text buffer from the latest run; if no run has happened yet, the file is
    ''' written empty.
    ''' </summary>
    Private Sub btnSaveReport_Click(sender As Object, e As EventArgs) Handles btnSaveReport.Click
        Try
            Using saveDialog As New SaveFileDialog()
                saveDialog.Filter = "Text Files (*.txt)|*.txt"
                ' The default name includes a timestamp, so saving again later does not suggest
                ' the same name.
                saveDialog.FileName = $"Migration_Diagnostic_{DateTime.Now:yyyyMMdd_HHmmss}.txt"

                If saveDialog.ShowDialog() = DialogResult.OK Then
                    ' WriteAllText replaces any existing file with that name.
                    File.WriteAllText(saveDialog.FileName, _testResults.ToString())
                    MessageBox.Show($"Report saved to:{vbCrLf}{saveDialog.FileName}", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show($"Error saving report: {ex.Message}", "Error")
        End Try
    End Sub

    ''' <summary>
    ''' The button also has DialogResult.Cancel and is the form's CancelButton, so Esc closes the
    ''' form as well; this handler also closes the form when it is not shown as a dialog.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
