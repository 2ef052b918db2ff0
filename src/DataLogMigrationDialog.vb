Option Explicit On
Option Strict On
Imports System.Configuration
Imports System.IO

''' <summary>
''' Dialog for migrating DataLog configurations from XML to SQLite database
''' </summary>
Public Class DataLogMigrationDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies both the per-controller existence check used when listing files and the migration
    ''' itself; it is set once in the constructor and never replaced.
    ''' </summary>
    Private _configManager As DataLogConfigurationManager
    ''' <summary>
    ''' Folder searched for files named DataLogSettings*.XML; a missing folder gives a placeholder entry
    ''' rather than an exception.
    ''' </summary>
    Private _xmlFolderPath As String

    ''' <summary>
    ''' One list entry per accepted XML file; the ListBox displays whatever ToString returns.
    ''' </summary>
    Private Class XmlFileItem
        Public Property FilePath As String
        Public Property FileName As String
        Public Property WELVIMEXNumber As Integer
        Public Property InDatabase As Boolean

        Public Overrides Function ToString() As String
            Dim dbStatus As String = If(InDatabase, "[EXISTS IN DB] ", "[NEW] ")
            ' D2 pads to two digits, so controller 3 from DataLogSettings03.XML that is already stored
            ' shows as "[EXISTS IN DB] WELVIMEX03 - DataLogSettings03.XML".
            Return $"{dbStatus}WELVIMEX{WELVIMEXNumber:D2} - {FileName}"
        End Function
    End Class

    Public Sub New(configManager As DataLogConfigurationManager, xmlFolderPath As String)
        _configManager = configManager
        _xmlFolderPath = xmlFolderPath
        InitializeComponents()
        ' Must follow InitializeComponents, because LoadXmlFiles writes to lstXmlFiles and
        ' btnMigrate, which exist only after that call.
        LoadXmlFiles()
    End Sub

    Private Sub InitializeComponents()
        ' Form setup
        Me.Text = "Migrate DataLog Configurations"
        Me.Size = New Size(600, 500)
        Me.MinimumSize = New Size(500, 400)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Font = New Font("Segoe UI", 9)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False

        ' Main layout
        Dim mainLayout As New TableLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .RowCount = 6,
            .ColumnCount = 1,
            .Padding = New Padding(10)
        }
        mainLayout.RowStyles.Add(New RowStyle(SizeType.Absolute, 60)) ' Instructions
        mainLayout.RowStyles.Add(New RowStyle(SizeType.Percent, 100)) ' List
        mainLayout.RowStyles.Add(New RowStyle(SizeType.Absolute, 30)) ' Options
        mainLayout.RowStyles.Add(New RowStyle(SizeType.Absolute, 30)) ' Progress bar
        mainLayout.RowStyles.Add(New RowStyle(SizeType.Absolute, 25)) ' Progress label
        mainLayout.RowStyles.Add(New RowStyle(SizeType.Absolute, 40)) ' Buttons

        ' Instructions
        lblInstructions = New Label() With {
            .Text = "This wizard will migrate DataLog configuration files (XML) to the database." & vbCrLf &
                   "Select files below and click 'Migrate' to begin. Existing database configurations will be updated.",
            .Dock = DockStyle.Fill,
            .AutoSize = False
        }
        mainLayout.Controls.Add(lblInstructions, 0, 0)

        ' XML files list
        Dim listPanel As New Panel() With {
            .Dock = DockStyle.Fill,
            .BorderStyle = BorderStyle.FixedSingle
        }

        Dim lblListTitle As New Label() With {
            .Text = "XML Configuration Files:",
            .Location = New Point(5, 5),
            .Font = New Font("Segoe UI", 9, FontStyle.Bold),
            .AutoSize = True
        }
        listPanel.Controls.Add(lblListTitle)

        lstXmlFiles = New ListBox() With {
            .Location = New Point(5, 30),
            .Size = New Size(listPanel.Width - 10, listPanel.Height - 35),
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom,
            .SelectionMode = SelectionMode.MultiExtended,
            .Font = New Font("Consolas", 9)
        }
        listPanel.Controls.Add(lstXmlFiles)

        mainLayout.Controls.Add(listPanel, 0, 1)

        ' Options
        chkDeleteXml = New CheckBox() With {
            .Text = "Delete XML files after successful migration (Not recommended - keep as backup)",
            .Dock = DockStyle.Fill,
            .Checked = False
        }
        mainLayout.Controls.Add(chkDeleteXml, 0, 2)

        ' Progress bar
        progressBar = New ProgressBar() With {
            .Dock = DockStyle.Fill,
            .Visible = False
        }
        mainLayout.Controls.Add(progressBar, 0, 3)

        lblProgress = New Label() With {
            .Dock = DockStyle.Fill,
            .TextAlign = ContentAlignment.MiddleCenter,
            .Visible = False
        }
        mainLayout.Controls.Add(lblProgress, 0, 4)

        ' Buttons
        Dim buttonPanel As New FlowLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .FlowDirection = FlowDirection.RightToLeft,
            .Padding = New Padding(0, 5, 0, 0)
        }

        btnClose = New Button() With {
            .Text = "Close",
            .Size = New Size(100, 30),
            .DialogResult = DialogResult.Cancel
        }
        AddHandler btnClose.Click, AddressOf btnClose_Click
        buttonPanel.Controls.Add(btnClose)

        btnMigrate = New Button() With {
            .Text = "Migrate Selected",
            .Size = New Size(120, 30),
            .FlatStyle = FlatStyle.Flat,
            .BackColor = Color.FromArgb(0, 120, 215),
            .ForeColor = Color.White
        }

        AddHandler btnMigrate.Click, AddressOf btnMigrate_Click
        buttonPanel.Controls.Add(btnMigrate)

        mainLayout.Controls.Add(buttonPanel, 0, 5)

        Me.Controls.Add(mainLayout)
        Me.CancelButton = btnClose
    End Sub

    Private Sub LoadXmlFiles()
        Try
            ' Clearing first lets this method run again after a migration without duplicating
            ' entries.
            lstXmlFiles.Items.Clear()

            If Not IO.Directory.Exists(_xmlFolderPath) Then
                ' Placeholder rows are plain strings, not XmlFileItem; disabling migration keeps
                ' them from ever reaching the cast in btnMigrate_Click.
                lstXmlFiles.Items.Add("(XML folder not found)")
                btnMigrate.Enabled = False
                Return
            End If

            Dim xmlFiles = IO.Directory.GetFiles(_xmlFolderPath, "DataLogSettings*.XML")

            If xmlFiles.Length = 0 Then
                lstXmlFiles.Items.Add("(No XML configuration files found)")
                btnMigrate.Enabled = False
                Return
            End If

            For Each xmlFile In xmlFiles
                Dim fileName = Path.GetFileName(xmlFile)
                ' The controller number is the file name minus its extension and prefix, so
                ' "DataLogSettings07.XML" yields "07" and then 7.
                Dim numStr = Path.GetFileNameWithoutExtension(fileName).Replace("DataLogSettings", "")
                Dim welvimexNum As Integer

                ' Names that do not parse, or numbers outside 1 to 50, are skipped silently. If
                ' every file is skipped, the list stays empty with no placeholder, and migration
                ' is disabled further down.
                If Integer.TryParse(numStr, welvimexNum) AndAlso welvimexNum >= 1 AndAlso welvimexNum <= 50 Then
                    ' Check if configuration already exists in database
                    Dim existsInDb = _configManager.ConfigurationExists(welvimexNum)

                    Dim item As New XmlFileItem() With {
                        .FilePath = xmlFile,
                        .WELVIMEXNumber = welvimexNum,
                        .FileName = fileName,
                        .InDatabase = existsInDb
                    }
                    lstXmlFiles.Items.Add(item)
                End If
            Next

            ' Select all by default
            For i As Integer = 0 To lstXmlFiles.Items.Count - 1
                ' Every accepted file starts selected, so one click migrates everything found.
                lstXmlFiles.SetSelected(i, True)
            Next

            btnMigrate.Enabled = lstXmlFiles.Items.Count > 0

        Catch ex As Exception
            ' On failure, btnMigrate keeps whatever state it had when the exception was thrown.
            MessageBox.Show($"Error loading XML files: {ex.Message}", "Error",
                          MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnMigrate_Click(sender As Object, e As EventArgs)
        Try
            If lstXmlFiles.SelectedItems.Count = 0 Then
                MessageBox.Show("Please select at least one file to migrate.", "Info",
                              MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim result = MessageBox.Show(
                $"Migrate {lstXmlFiles.SelectedItems.Count} configuration file(s) to database?" & vbCrLf & vbCrLf &
                "Existing database configurations will be updated." & vbCrLf & vbCrLf &
                If(chkDeleteXml.Checked, "XML files WILL be deleted after migration.", "XML files will be kept as backup."),
                "Confirm Migration",
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Question)

            ' Any answer other than Yes leaves everything untouched.
            If result <> DialogResult.Yes Then Return

            ' Disable controls during migration
            btnMigrate.Enabled = False
            ' Application.DoEvents in the loop processes user input, so disabling Close and the
            ' list stops the dialog closing or the selection changing mid-run.
            btnClose.Enabled = False
            lstXmlFiles.Enabled = False
            chkDeleteXml.Enabled = False
            progressBar.Visible = True
            lblProgress.Visible = True

            ' This count fixes the progress bar's Maximum, and the loop walks the same selection.
            Dim totalCount = lstXmlFiles.SelectedItems.Count
            Dim successCount = 0
            Dim errorCount = 0
            Dim filesToDelete As New List(Of String)
            Dim deletedCount = 0

            progressBar.Maximum = totalCount
            progressBar.Value = 0

            ' Migrate each selected file
            For i As Integer = 0 To lstXmlFiles.SelectedItems.Count - 1
                ' The cast holds because only XmlFileItem rows can be selected while btnMigrate is
                ' enabled.
                Dim item = CType(lstXmlFiles.SelectedItems(i), XmlFileItem)

                lblProgress.Text = $"Migrating {item.FileName}..."
                ' Lets the label repaint before MigrateFromXML blocks the UI thread.
                Application.DoEvents()

                Try
                    ' Both a False result and an exception count as one error, and neither queues
                    ' the file for deletion.
                    If _configManager.MigrateFromXML(item.FilePath, item.WELVIMEXNumber) Then
                        successCount += 1
                        If chkDeleteXml.Checked Then
                            ' Deletion waits until the loop ends, so only files that migrated
                            ' successfully are removed.
                            filesToDelete.Add(item.FilePath)
                        End If
                    Else
                        errorCount += 1
                    End If
                Catch ex As Exception
                    errorCount += 1
                End Try

                ' After the last file, Value equals Maximum (for example 3 of 3).
                progressBar.Value = i + 1
            Next

            ' Delete XML files if requested
            If chkDeleteXml.Checked AndAlso filesToDelete.Count > 0 Then
                For Each filePath In filesToDelete
                    Try
                        ' A failed delete does not stop the loop, and the summary counts only the
                        ' files actually deleted.
                        File.Delete(filePath)
                        deletedCount += 1
                    Catch ex As Exception
                        ' Reported in the summary as a file that could not be deleted
                    End Try
                Next
            End If

            ' Show results
            progressBar.Visible = False
            lblProgress.Visible = False

            ' With three files selected and one failing, this reads "Successfully migrated: 2" and
            ' "Errors: 1".
            Dim resultMessage = $"Migration complete!" & vbCrLf & vbCrLf &
                              $"Successfully migrated: {successCount}" & vbCrLf &
                              $"Errors: {errorCount}"

            If chkDeleteXml.Checked AndAlso filesToDelete.Count > 0 Then
                resultMessage &= vbCrLf & vbCrLf & $"Deleted {deletedCount} XML file(s)"
                If deletedCount < filesToDelete.Count Then
                    resultMessage &= vbCrLf & $"Could not delete {filesToDelete.Count - deletedCount} XML file(s)"
                End If
            End If

            MessageBox.Show(resultMessage, "Migration Complete",
                          MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Reload files list to show updated status
            LoadXmlFiles()

            ' Re-enable controls
            btnMigrate.Enabled = lstXmlFiles.Items.Count > 0
            ' LoadXmlFiles has already refreshed the list and btnMigrate, so only the remaining
            ' controls need re-enabling here.
            btnClose.Enabled = True
            lstXmlFiles.Enabled = True
            chkDeleteXml.Enabled = True

        Catch ex As Exception
            ' Restores the UI after an unexpected failure; the list is not reloaded and partial
            ' counts are not shown.
            progressBar.Visible = False
            lblProgress.Visible = False
            btnMigrate.Enabled = True
            btnClose.Enabled = True
            lstXmlFiles.Enabled = True
            chkDeleteXml.Enabled = True

            MessageBox.Show($"Migration error: {ex.Message}", "Error",
                          MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        ' btnClose also carries DialogResult.Cancel and is the CancelButton, so Escape triggers
        ' the same path.
        Me.Close()
    End Sub

    Private Sub DataLogMigration_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
