Imports System.IO
Imports System.Data.SQLite

''' <summary>
''' Dialog that reads session summaries from the SQLite database into dgvSessions and runs
''' maintenance actions against that database. Each action opens its own short-lived connection from
''' _connectionString, and successful deletes and vacuums finish by calling LoadSessionData so the
''' grid, totals and colours match the database again. Other methods read grid cells by the column
''' names set in the designer ("Select", "SessionId", "SessionName", "Equipment", "RecordCount",
''' "StartDate", "SizeMB"), so renaming a column breaks them.
''' </summary>
Public Class SessionManagerDialog

    ''' <summary>
    ''' Used to open a new connection for each load, delete, export and vacuum; no connection is
    ''' held between calls.
    ''' </summary>
    Private _connectionString As String
    ''' <summary>
    ''' File-system path of the same database, used for the size label, the drive root of the disk
    ''' indicator, the vacuum size comparison and the backup copy, so it must point at the file the
    ''' connection string opens.
    ''' </summary>
    Private _dbPath As String

    Private pnlDiskSpace As Panel

    ''' <summary>
    ''' Filled in by UpdateDiskSpaceIndicator; the bar shows the used percentage of the drive that
    ''' holds the database.
    ''' </summary>
    Private progressDisk As ProgressBar
    Private lblDiskInfo As Label
    Private lblDiskStatus As Label

    ''' <summary>
    ''' Takes the connection string and the path separately because queries go through SQLite while
    ''' size, disk and backup work go through the file system.
    ''' </summary>
    Public Sub New(connectionString As String, databasePath As String)
        MyBase.New()

        _connectionString = connectionString
        _dbPath = databasePath

        ' Validate dbPath before proceeding
        If String.IsNullOrEmpty(_dbPath) OrElse Not File.Exists(_dbPath) Then
            ' The check runs before InitializeComponent, so on a bad path the constructor returns
            ' with no controls created and no data loaded, and the caller still receives the form
            ' instance.
            MessageBox.Show("Database path is invalid or file does not exist.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' Initialize UI
        InitializeComponent()
        CreateDiskSpacePanel(pnlInfo)
        AddHandler txtSearch.TextChanged, AddressOf txtSearch_TextChanged
        AddHandler cboSortBy.SelectedIndexChanged, AddressOf cboSortBy_Changed
        AddHandler chkSelectAll.CheckedChanged, AddressOf chkSelectAll_Changed
        ' Fills the grid right away so the dialog opens populated; this needs the controls that
        ' InitializeComponent has just created.
        LoadSessionData()

    End Sub

    Private Sub CreateDiskSpacePanel(parent As Panel)
        pnlDiskSpace = New Panel With {
            .Location = New Point(640, 10),
            .Size = New Size(310, 80),
            .BorderStyle = BorderStyle.FixedSingle
        }

        lblDiskInfo = New Label With {
            .Text = "Disk Space:",
            .Location = New Point(5, 5),
            .Size = New Size(290, 20),
            .Font = New Font("Arial", 9, FontStyle.Bold)
        }

        progressDisk = New ProgressBar With {
            .Location = New Point(5, 30),
            .Size = New Size(290, 20)
        }

        lblDiskStatus = New Label With {
            .Location = New Point(5, 55),
            .Size = New Size(290, 20),
            .Text = "Available: Calculating..."
        }

        pnlDiskSpace.Controls.AddRange({lblDiskInfo, progressDisk, lblDiskStatus})
        parent.Controls.Add(pnlDiskSpace)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch: clears all rows, sets the file size label, runs one summary
    ''' query over LoggingSessions, adds a row per session, then recolours the rows and refreshes
    ''' the disk indicator. Any failure shows a message and keeps whatever rows were added before
    ''' the error.
    ''' </summary>
    Private Sub LoadSessionData()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Clearing first means repeated calls after refresh, delete or vacuum don't append
            ' duplicates, and it also drops all check marks and any row hiding done by the search
            ' filter.
            dgvSessions.Rows.Clear()

            ' Get database size
            If System.IO.File.Exists(_dbPath) Then
                Dim dbFile As New FileInfo(_dbPath)
                lblTotalSize.Text = $"Total Database Size: {dbFile.Length / 1024.0 / 1024.0:N2} MB"
                ' The threshold is 100 * 1024 * 1024 = 104,857,600 bytes, so a 150 MB file shows
                ' red and a 60 MB file green; if the file is missing the label keeps its previous
                ' text.
                lblTotalSize.ForeColor = If(dbFile.Length > 100 * 1024 * 1024, Color.Red, Color.Green) ' > 100MB = red
            End If

            ' Load session data
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' Correlated subqueries compute the per-session counts and the first and last data
                ' timestamps. A session with no TimeSeriesData rows gets a COUNT of 0 and NULL for
                ' MIN and MAX, which the loop below handles, and rows come back newest StartTime
                ' first.
                Dim sql = "SELECT 
                               LS.SessionId,
                               LS.SessionName,
                               LS.EquipmentName,
                               LS.StartTime,
                               (SELECT COUNT(*) FROM TimeSeriesData WHERE SessionId = LS.SessionId) as RecordCount,
                               (SELECT COUNT(DISTINCT ParameterId) FROM TimeSeriesData WHERE SessionId = LS.SessionId) as SeriesCount,
                               (SELECT MIN(Timestamp) FROM TimeSeriesData WHERE SessionId = LS.SessionId) as StartDate,
                               (SELECT MAX(Timestamp) FROM TimeSeriesData WHERE SessionId = LS.SessionId) as EndDate
                             FROM LoggingSessions LS
                             ORDER BY LS.StartTime DESC"

                Using cmd As New SQLiteCommand(sql, conn)
                    Using reader = cmd.ExecuteReader()
                        Dim totalRecords As Long = 0
                        Dim sessionCount As Integer = 0

                        While reader.Read()
                            Dim sessionId = reader.GetInt32(0)
                            Dim sessionName = reader.GetString(1)
                            Dim equipment = If(reader.IsDBNull(2), "", reader.GetString(2))
                            Dim recordCount = If(reader.IsDBNull(4), 0, reader.GetInt32(4))
                            Dim seriesCount = If(reader.IsDBNull(5), 0, reader.GetInt32(5))
                            ' StartDate falls back to the session's own StartTime when it has no
                            ' data points, and EndDate falls back to StartDate, so an empty
                            ' session shows a duration of "0m". Both are parsed from text, so a
                            ' value DateTime.Parse cannot read throws and stops the whole load.
                            Dim startDate = If(Not reader.IsDBNull(6), DateTime.Parse(reader.GetString(6)), DateTime.Parse(reader.GetString(3)))
                            Dim endDate = If(Not reader.IsDBNull(7), DateTime.Parse(reader.GetString(7)), startDate)

                            ' Calculate duration
                            Dim duration = endDate - startDate
                            ' Assumes 50 bytes per record, so 1,000,000 records give 50,000,000 /
                            ' 1,048,576 ≈ 47.68 MB. This figure fills SizeMB, is summed by the
                            ' delete confirmation and drives size sorting; it is not measured from
                            ' the file.
                            Dim estimatedSizeMB = (recordCount * 50.0) / 1024.0 / 1024.0 ' Rough estimate: 50 bytes per record

                            ' Add row
                            Dim durationStr = If(duration.TotalHours >= 1,
                                $"{duration.TotalHours:F1}h",
                                $"{duration.TotalMinutes:F0}m")

                            ' Values are positional and must follow the designer's column order:
                            ' Select, SessionId, SessionName, Equipment, RecordCount, SeriesCount,
                            ' StartDate, EndDate, duration, SizeMB. The duration text uses hours
                            ' with one decimal from one hour up (90 minutes gives "1.5h") and
                            ' whole minutes below that (45 minutes gives "45m").
                            dgvSessions.Rows.Add(
                                False, ' Checkbox
                                sessionId,
                                sessionName,
                                equipment,
                                recordCount,
                                seriesCount,
                                startDate,
                                endDate,
                                durationStr,
                                estimatedSizeMB)

                            totalRecords += recordCount
                            sessionCount += 1
                        End While

                        ' The totals are accumulated while reading, so they include every returned
                        ' session, empty ones too.
                        lblSessionCount.Text = $"Sessions: {sessionCount:N0}"
                        lblTotalRecords.Text = $"Total Records: {totalRecords:N0}"
                    End Using
                End Using
            End Using

            ' Color code rows based on age
            ColorCodeRows()

            ' Update disk space
            UpdateDiskSpaceIndicator()

        Catch ex As Exception
            MessageBox.Show($"Error loading session data: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Colours each row by the age of its StartDate relative to now: over 90 days salmon, over 30
    ''' days yellow, otherwise green. A session that started 45 days ago is yellow and one that
    ''' started 91 days ago is salmon. The colour sits on the row itself, so it moves with the row
    ''' when the grid is sorted.
    ''' </summary>
    Private Sub ColorCodeRows()
        For Each row As DataGridViewRow In dgvSessions.Rows
            If row.Cells("StartDate").Value IsNot Nothing Then
                Dim startDate = CDate(row.Cells("StartDate").Value)
                Dim age = DateTime.Now - startDate

                If age.TotalDays > 90 Then
                    row.DefaultCellStyle.BackColor = Color.LightSalmon ' Old
                ElseIf age.TotalDays > 30 Then
                    row.DefaultCellStyle.BackColor = Color.LightYellow ' Medium
                Else
                    row.DefaultCellStyle.BackColor = Color.LightGreen ' Recent
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads free and total space of the drive whose root comes from _dbPath. For example, 500 GB
    ''' total and 12 GB free give 488 / 500 × 100 = 97.6 %, which CInt rounds to 98 for the bar, and
    ''' 12 GB falls in the 5 to 20 GB band, so the status turns orange. Every exception, including
    ''' one from an empty root or a zero total, is swallowed and leaves the indicator as it was.
    ''' </summary>
    Private Sub UpdateDiskSpaceIndicator()
        Try
            Dim driveInfo = New DriveInfo(Path.GetPathRoot(_dbPath))
            Dim availableGB = driveInfo.AvailableFreeSpace / 1024.0 / 1024.0 / 1024.0
            Dim totalGB = driveInfo.TotalSize / 1024.0 / 1024.0 / 1024.0
            Dim usedPercent = ((totalGB - availableGB) / totalGB) * 100

            ' Math.Min keeps the value from going past the bar's default Maximum of 100.
            progressDisk.Value = Math.Min(CInt(usedPercent), 100)
            lblDiskStatus.Text = $"Available: {availableGB:F1} GB of {totalGB:F1} GB"

            If availableGB < 5 Then
                lblDiskStatus.ForeColor = Color.Red
                lblDiskInfo.Text = "⚠ Disk Space: LOW"
            ElseIf availableGB < 20 Then
                lblDiskStatus.ForeColor = Color.Orange
                lblDiskInfo.Text = "Disk Space: Getting Low"
            Else
                lblDiskStatus.ForeColor = Color.Green
                lblDiskInfo.Text = "✓ Disk Space: Good"
            End If

        Catch ex As Exception
            ' Ignore disk space errors
        End Try
    End Sub

    ''' <summary>
    ''' Collects the checked rows, sums their RecordCount and SizeMB cells for the confirmation
    ''' text, and calls DeleteSessions only on Yes. The sums come from the grid as last loaded, so
    ''' checked sessions of 1,000,000 and 500,000 records show 1,500,000 records and about 71.53 MB.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim selected = GetSelectedSessions()
        If selected.Count = 0 Then
            MessageBox.Show("Please select at least one session to delete.", "No Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Calculate total size
        Dim totalRecords As Long = 0
        Dim estimatedMB As Double = 0

        For Each row In selected
            totalRecords += CLng(row.Cells("RecordCount").Value)
            estimatedMB += CDbl(row.Cells("SizeMB").Value)
        Next

        Dim result = MessageBox.Show(
            $"Delete {selected.Count} session(s)?" & vbCrLf & vbCrLf &
            $"Total Records: {totalRecords:N0}" & vbCrLf &
            $"Estimated Size: {estimatedMB:N2} MB" & vbCrLf & vbCrLf &
            "This action cannot be undone!",
            "Confirm Delete",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Warning)

        If result = DialogResult.Yes Then
            DeleteSessions(selected)
        End If
    End Sub

    ''' <summary>
    ''' Deletes every given session inside one transaction on a fresh connection: its data rows
    ''' first, then its config and statistics rows, then its LoggingSessions row. Either all
    ''' sessions commit together or the rollback restores them all, and the outer handler reports
    ''' the error.
    ''' </summary>
    Private Sub DeleteSessions(sessions As List(Of DataGridViewRow))
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim deletedCount = 0

            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                Using trans = conn.BeginTransaction()
                    Try
                        For Each row In sessions
                            ' The id is read from the grid row, so the rows passed in must come
                            ' from the current grid load.
                            Dim sessionId = CInt(row.Cells("SessionId").Value)

                            ' Delete time series data
                            Dim deleteDataSql = "DELETE FROM TimeSeriesData WHERE SessionId = @sessionId"
                            Using cmd As New SQLiteCommand(deleteDataSql, conn, trans)
                                cmd.Parameters.AddWithValue("@sessionId", sessionId)
                                cmd.ExecuteNonQuery()
                            End Using

                            ' Delete session parameter config
                            Try
                                ' Any error from this statement is swallowed, so the deletion of
                                ' the session carries on even when this step fails.
                                Dim deleteConfigSql = "DELETE FROM SessionParameterConfig WHERE SessionId = @sessionId"
                                Using cmd As New SQLiteCommand(deleteConfigSql, conn, trans)
                                    cmd.Parameters.AddWithValue("@sessionId", sessionId)
                                    cmd.ExecuteNonQuery()
                                End Using
                            Catch
                                ' Table may not exist in older databases
                            End Try

                            ' Delete session statistics
                            Try
                                ' Errors are swallowed here too, so a failure in this step doesn't
                                ' stop the rest of the session's deletion.
                                Dim deleteStatsSql = "DELETE FROM SessionStatistics WHERE SessionId = @sessionId"
                                Using cmd As New SQLiteCommand(deleteStatsSql, conn, trans)
                                    cmd.Parameters.AddWithValue("@sessionId", sessionId)
                                    cmd.ExecuteNonQuery()
                                End Using
                            Catch
                                ' Table may not exist in some implementations
                            End Try

                            ' Delete session record
                            Dim deleteSessionSql = "DELETE FROM LoggingSessions WHERE SessionId = @sessionId"
                            ' The session row goes last, after every row that refers to its
                            ' SessionId.
                            Using cmd As New SQLiteCommand(deleteSessionSql, conn, trans)
                                cmd.Parameters.AddWithValue("@sessionId", sessionId)
                                cmd.ExecuteNonQuery()
                            End Using

                            ' Counts sessions processed, not rows affected, so an id that matched
                            ' nothing still counts.
                            deletedCount += 1
                        Next

                        trans.Commit()
                        ' Success is reported before the reload, and LoadSessionData replaces
                        ' every grid row, so the row objects in sessions are stale after this
                        ' point.
                        MessageBox.Show($"Successfully deleted {deletedCount} session(s).", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' Reload data
                        LoadSessionData()

                    Catch ex As Exception
                        ' The rollback also undoes sessions already deleted earlier in the loop,
                        ' and the rethrow sends the error to the outer catch for the message box.
                        trans.Rollback()
                        Throw
                    End Try
                End Using
            End Using

        Catch ex As Exception
            MessageBox.Show($"Error deleting sessions: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Needs at least one checked row; the default file name carries the current time, so repeated
    ''' exports get different names.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Dim selected = GetSelectedSessions()
        If selected.Count = 0 Then
            MessageBox.Show("Please select at least one session to export.", "No Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Using saveDialog As New SaveFileDialog With {
            .Filter = "CSV files (*.csv)|*.csv",
            .Title = "Export Session Data",
            .FileName = $"SessionExport_{DateTime.Now:yyyyMMdd_HHmmss}.csv"
        }
            If saveDialog.ShowDialog() = DialogResult.OK Then
                ExportSessionsToCSV(selected, saveDialog.FileName)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Writes one CSV file with a single header line, followed by all data points of each session
    ''' in turn. One connection is reused for every session, and the file is opened before any query
    ''' runs.
    ''' </summary>
    Private Sub ExportSessionsToCSV(sessions As List(Of DataGridViewRow), filePath As String)
        Try
            Me.Cursor = Cursors.WaitCursor

            Using writer As New StreamWriter(filePath)
                ' Write header
                writer.WriteLine("Timestamp,SessionId,SessionName,Parameter,Value,Units,FrequencyType")

                Using conn As New SQLiteConnection(_connectionString)
                    conn.Open()

                    For Each row In sessions
                        Dim sessionId = CInt(row.Cells("SessionId").Value)
                        ' The session name comes from the grid, not from the query, and is
                        ' repeated on every line for that session.
                        Dim sessionName = row.Cells("SessionName").Value.ToString()

                        ' Export all time series data for this session
                        Dim sql = "SELECT td.Timestamp, td.SessionId, 
                                           pd.InternalName,
                                           COALESCE(spc.DisplayName, pd.DefaultDisplayName, pd.InternalName) AS DisplayName,
                                           td.Value, 
                                           COALESCE(spc.Units, pd.DefaultUnits, '') AS Units,
                                           td.FrequencyType 
                                    FROM TimeSeriesData td
                                    JOIN ParameterDefinitions pd ON td.ParameterId = pd.ParameterId
                                    LEFT JOIN SessionParameterConfig spc ON spc.SessionId = td.SessionId 
                                        AND spc.ParameterId = td.ParameterId
                                    WHERE td.SessionId = @sessionId 
                                    ORDER BY td.Timestamp, pd.InternalName"

                        ' ParameterDefinitions is an inner join, so data points whose ParameterId
                        ' has no definition are left out of the export. The left join on
                        ' SessionParameterConfig lets a per-session display name and units
                        ' override the definition defaults, with fallbacks to the internal name
                        ' and to an empty unit.
                        Using cmd As New SQLiteCommand(sql, conn)
                            cmd.Parameters.AddWithValue("@sessionId", sessionId)

                            Using reader = cmd.ExecuteReader()
                                While reader.Read()
                                    Dim timestamp = reader.GetString(0)
                                    Dim id = reader.GetInt32(1)
                                    Dim paramName = reader.GetString(2)
                                    Dim displayName = If(reader.IsDBNull(3), paramName, reader.GetString(3))
                                    ' GetValue(...).ToString() writes the stored value whatever
                                    ' its SQLite type, and NULL becomes an empty field.
                                    Dim value = If(reader.IsDBNull(4), "", reader.GetValue(4).ToString())
                                    Dim units = If(reader.IsDBNull(5), "", reader.GetString(5))
                                    Dim freqType = If(reader.IsDBNull(6), "", reader.GetString(6))

                                    ' Escape values with commas
                                    Dim escapedSessionName = If(sessionName.Contains(","), $"""{sessionName}""", sessionName)
                                    ' Only the session name and the parameter name are wrapped in
                                    ' double quotes, and only when they contain a comma; the other
                                    ' fields are written exactly as read.
                                    Dim escapedParamName = If(displayName.Contains(","), $"""{displayName}""", displayName)

                                    writer.WriteLine($"{timestamp},{id},{escapedSessionName},{escapedParamName},{value},{units},{freqType}")
                                End While
                            End Using
                        End Using
                    Next
                End Using
            End Using

            ' The count is the number of sessions requested, whether or not each one had any data
            ' points.
            MessageBox.Show($"Successfully exported {sessions.Count} session(s) to:" & vbCrLf & filePath, "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show($"Error exporting data: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, runs SQLite VACUUM, which rewrites the database file without its free
    ''' pages. The reclaimed figure is the difference between the file lengths before and after, so
    ''' 120 MB before and 80 MB after reports 40.00 MB, and the grid is then reloaded.
    ''' </summary>
    Private Sub btnVacuum_Click(sender As Object, e As EventArgs) Handles btnVacuum.Click
        Dim result = MessageBox.Show(
            "Optimize the database?" & vbCrLf & vbCrLf &
            "This will:" & vbCrLf &
            "• Rebuild the database file" & vbCrLf &
            "• Reclaim unused space" & vbCrLf &
            "• Improve performance" & vbCrLf & vbCrLf &
            "This may take a few minutes.",
            "Optimize Database",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question)

        If result = DialogResult.Yes Then
            Try
                Me.Cursor = Cursors.WaitCursor

                ' Get size before vacuum
                Dim beforeSize As Long = New FileInfo(_dbPath).Length

                ' Execute vacuum
                Using conn As New SQLiteConnection(_connectionString)
                    conn.Open()
                    ' VACUUM cannot run inside an open transaction, so it gets its own connection
                    ' with no transaction.
                    Using cmd As New SQLiteCommand("VACUUM", conn)
                        cmd.ExecuteNonQuery()
                    End Using
                End Using

                ' Get size after vacuum
                Dim afterSize As Long = New FileInfo(_dbPath).Length
                Dim reclaimed = (beforeSize - afterSize) / 1024.0 / 1024.0

                MessageBox.Show("Database optimized successfully!" & vbCrLf & vbCrLf &
                               $"Space reclaimed: {reclaimed:N2} MB",
                               "Optimization Complete",
                               MessageBoxButtons.OK,
                               MessageBoxIcon.Information)

                LoadSessionData()

            Catch ex As Exception
                MessageBox.Show($"Error optimizing database: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Backs up by copying the database file with File.Copy, replacing any existing file with the
    ''' chosen name; no SQLite call is involved.
    ''' </summary>
    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        Using saveDialog As New SaveFileDialog With {
            .Filter = "SQLite Database (*.db)|*.db",
            .Title = "Backup Database",
            .FileName = $"ProcessData_Backup_{DateTime.Now:yyyyMMdd_HHmmss}.db"
        }
            If saveDialog.ShowDialog() = DialogResult.OK Then
                Try
                    Me.Cursor = Cursors.WaitCursor
                    File.Copy(_dbPath, saveDialog.FileName, True)

                    MessageBox.Show($"Database backed up successfully to:" & vbCrLf & saveDialog.FileName,
                                   "Backup Complete",
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show($"Error backing up database: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Re-reading from the database also clears check marks and any search filtering of rows.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        LoadSessionData()
    End Sub

    ''' <summary>
    ''' Counts grid rows whose StartDate is earlier than the picker value, including rows hidden by
    ''' the search filter. The comparison uses the picker's full date and time, so a session that
    ''' started earlier on the chosen day is counted when the picker's time is later.
    ''' </summary>
    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        Dim beforeDate = dtpDeleteBefore.Value
        Dim count = 0

        For Each row As DataGridViewRow In dgvSessions.Rows
            If row.Cells("StartDate").Value IsNot Nothing AndAlso CDate(row.Cells("StartDate").Value) < beforeDate Then
                count += 1
            End If
        Next

        ' The date is shown in a fixed month/day/year pattern.
        MessageBox.Show($"Sessions before {beforeDate:MM/dd/yyyy}: {count}",
                       "Preview",
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Builds the delete list with the same StartDate test as the preview and ignores check marks
    ''' and the search filter, so the preview count matches what gets deleted as long as the grid
    ''' hasn't changed in between.
    ''' </summary>
    Private Sub btnDeleteOld_Click(sender As Object, e As EventArgs) Handles btnDeleteOld.Click
        Dim beforeDate = dtpDeleteBefore.Value
        Dim sessionsToDelete As New List(Of DataGridViewRow)

        For Each row As DataGridViewRow In dgvSessions.Rows
            If row.Cells("StartDate").Value IsNot Nothing AndAlso CDate(row.Cells("StartDate").Value) < beforeDate Then
                sessionsToDelete.Add(row)
            End If
        Next

        If sessionsToDelete.Count = 0 Then
            MessageBox.Show("No sessions found before the selected date.",
                           "No Old Sessions",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Information)
            Return
        End If

        Dim result = MessageBox.Show(
            $"Delete {sessionsToDelete.Count} session(s) before {beforeDate:MM/dd/yyyy}?" & vbCrLf & vbCrLf &
            "This action cannot be undone!",
            "Confirm Delete Old Sessions",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Warning)

        If result = DialogResult.Yes Then
            DeleteSessions(sessionsToDelete)
        End If
    End Sub

    ''' <summary>
    ''' Each change of the search text re-filters the whole grid.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs)
        FilterSessions()
    End Sub

    Private Sub cboSortBy_Changed(sender As Object, e As EventArgs)
        SortSessions()
    End Sub

    ''' <summary>
    ''' Only visible rows change, so with a search active the checkbox toggles just the matching
    ''' rows; hidden rows keep their old state and are still returned by GetSelectedSessions.
    ''' </summary>
    Private Sub chkSelectAll_Changed(sender As Object, e As EventArgs)
        For Each row As DataGridViewRow In dgvSessions.Rows
            If row.Visible Then
                row.Cells("Select").Value = chkSelectAll.Checked
            End If
        Next
    End Sub

    ''' <summary>
    ''' Matches a case-insensitive substring against session name or equipment, and an empty search
    ''' makes every row visible again. The load writes "" rather than Nothing for a missing
    ''' equipment name, so ToString has a value to work on.
    ''' </summary>
    Private Sub FilterSessions()
        Dim searchText = txtSearch.Text.ToLower()

        For Each row As DataGridViewRow In dgvSessions.Rows
            Dim visible = True

            If Not String.IsNullOrEmpty(searchText) Then
                Dim sessionName = row.Cells("SessionName").Value.ToString().ToLower()
                Dim equipment = row.Cells("Equipment").Value.ToString().ToLower()
                visible = sessionName.Contains(searchText) OrElse equipment.Contains(searchText)
            End If

            row.Visible = visible
        Next
    End Sub

    ''' <summary>
    ''' The indexes follow the item order of cboSortBy, and -1 (nothing selected) matches no case,
    ''' so the order stays as it is. Rows are compared by their stored cell values, so dates and
    ''' sizes sort as DateTime and Double rather than as text.
    ''' </summary>
    Private Sub SortSessions()
        Select Case cboSortBy.SelectedIndex
            Case 0 ' Date Newest
                dgvSessions.Sort(dgvSessions.Columns("StartDate"), System.ComponentModel.ListSortDirection.Descending)
            Case 1 ' Date Oldest
                dgvSessions.Sort(dgvSessions.Columns("StartDate"), System.ComponentModel.ListSortDirection.Ascending)
            Case 2 ' Size Largest
                dgvSessions.Sort(Comparer(Of DataGridViewRow).Create(Function(x, y) CDbl(y.Cells("SizeMB").Value).CompareTo(CDbl(x.Cells("SizeMB").Value))))
            Case 3 ' Size Smallest
                dgvSessions.Sort(Comparer(Of DataGridViewRow).Create(Function(x, y) CDbl(x.Cells("SizeMB").Value).CompareTo(CDbl(y.Cells("SizeMB").Value))))
            Case 4 ' Name A-Z
                dgvSessions.Sort(dgvSessions.Columns("SessionName"), System.ComponentModel.ListSortDirection.Ascending)
            Case 5 ' Name Z-A
                dgvSessions.Sort(dgvSessions.Columns("SessionName"), System.ComponentModel.ListSortDirection.Descending)
        End Select
    End Sub

    ''' <summary>
    ''' Returns the checked rows in grid order, visible or not; the Nothing check covers cells that
    ''' were never given a value.
    ''' </summary>
    Private Function GetSelectedSessions() As List(Of DataGridViewRow)
        Dim selected As New List(Of DataGridViewRow)

        For Each row As DataGridViewRow In dgvSessions.Rows
            If row.Cells("Select").Value IsNot Nothing AndAlso CBool(row.Cells("Select").Value) Then
                selected.Add(row)
            End If
        Next

        Return selected
    End Function

    ''' <summary>
    ''' Theme and scaling are applied at Load, after the constructor has already built and filled
    ''' the controls.
    ''' </summary>
    Private Sub SessionManagerDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ThemeManager.ApplyTheme(Me, Nothing)
        FormScaler.ScaleForm(Me)
    End Sub

End Class
