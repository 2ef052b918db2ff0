Public Class SessionExportDialog
    Inherits Form

    Private _databasePath As String
    ''' <summary>
    ''' Every session lookup and export in this dialog goes through this one exporter, which is
    ''' built from the database path given to the constructor.
    ''' </summary>
    Private _exporter As SessionDataExporter
    ''' <summary>
    ''' WithEvents is required here and on the buttons because their handlers are attached with
    ''' Handles clauses rather than AddHandler.
    ''' </summary>
    Private WithEvents lstSessions As ListBox
    Private lblSessionInfo As Label
    Private lblRecordCount As Label
    Private lblDuration As Label
    Private grpExportOptions As GroupBox
    Private rbExportSession As RadioButton
    Private rbExportDateRange As RadioButton
    Private dtpStartDate As DateTimePicker
    Private dtpEndDate As DateTimePicker
    Private lblStartDate As Label
    Private lblEndDate As Label
    Private WithEvents btnExport As Button
    Private WithEvents btnCancel As Button
    Private WithEvents btnRefresh As Button
    Private exportProgressBar As ProgressBar
    Private lblProgress As Label

    ''' <summary>
    ''' Set to Nothing whenever the list selection is not a real session, such as the placeholder
    ''' string, so export code can test it before reading SessionId.
    ''' </summary>
    Private _selectedSession As DataLogSessionInfo

    ''' <summary>
    ''' True while an export is running, so the form refuses to close until it finishes.
    ''' </summary>
    Private _exporting As Boolean

    Public Sub New(databasePath As String)
        _databasePath = databasePath
        _exporter = New SessionDataExporter(databasePath)

        InitializeComponents()
        ' Must run after InitializeComponents, because LoadSessions writes to lstSessions and
        ' btnExport, which are only created there.
        LoadSessions()
    End Sub

    Private Sub InitializeComponents()
        ' Form setup
        Text = "Export Session Data"
        Size = New Size(700, 600)
        MinimumSize = New Size(600, 500)
        StartPosition = FormStartPosition.CenterParent
        Font = New Font("Segoe UI", 9)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False

        ' Main layout
        Dim mainPanel As New TableLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .RowCount = 4,
            .ColumnCount = 1,
            .Padding = New Padding(10)
        }

        ' Row styles
        mainPanel.RowStyles.Add(New RowStyle(SizeType.Absolute, 30)) ' Header
        mainPanel.RowStyles.Add(New RowStyle(SizeType.Percent, 50)) ' Sessions list
        mainPanel.RowStyles.Add(New RowStyle(SizeType.Percent, 50)) ' Options
        mainPanel.RowStyles.Add(New RowStyle(SizeType.Absolute, 45)) ' Buttons

        ' Header
        Dim lblHeader As New Label() With {
            .Text = "Select a session to export or choose a date range:",
            .Font = New Font("Segoe UI", 10, FontStyle.Bold),
            .Dock = DockStyle.Fill,
            .TextAlign = ContentAlignment.MiddleLeft
        }
        mainPanel.Controls.Add(lblHeader, 0, 0)

        ' Sessions panel
        Dim sessionsPanel As New Panel() With {
            .Dock = DockStyle.Fill,
            .BorderStyle = BorderStyle.FixedSingle
        }

        ' Label for sessions list
        Dim lblSessions As New Label() With {
            .Text = "Available Sessions:",
            .Location = New Point(5, 5),
            .Font = New Font("Segoe UI", 9, FontStyle.Bold),
            .AutoSize = True
        }
        sessionsPanel.Controls.Add(lblSessions)

        ' Refresh button
        btnRefresh = New Button() With {
            .Text = "🔄 Refresh",
            .Location = New Point(sessionsPanel.Width - 90, 3),
            .Size = New Size(80, 23),
            .Anchor = AnchorStyles.Top Or AnchorStyles.Right,
            .FlatStyle = FlatStyle.Flat
        }
        sessionsPanel.Controls.Add(btnRefresh)

        ' Sessions list
        lstSessions = New ListBox() With {
            .Location = New Point(5, 30),
            .Size = New Size(sessionsPanel.Width - 10, sessionsPanel.Height - 110),
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right,
            .Font = New Font("Consolas", 9)
        }
        sessionsPanel.Controls.Add(lstSessions)

        ' Session info panel
        Dim infoPanel As New Panel() With {
            .Location = New Point(5, sessionsPanel.Height - 75),
            .Size = New Size(sessionsPanel.Width - 10, 70),
            .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right,
            .BackColor = Color.FromArgb(240, 248, 255),
            .BorderStyle = BorderStyle.FixedSingle
        }

        lblSessionInfo = New Label() With {
            .Text = "No session selected",
            .Location = New Point(5, 5),
            .Size = New Size(infoPanel.Width - 10, 20),
            .Font = New Font("Segoe UI", 9, FontStyle.Bold)
        }
        infoPanel.Controls.Add(lblSessionInfo)

        lblRecordCount = New Label() With {
            .Text = "Records: -",
            .Location = New Point(5, 25),
            .Size = New Size(200, 18)
        }
        infoPanel.Controls.Add(lblRecordCount)

        lblDuration = New Label() With {
            .Text = "Duration: -",
            .Location = New Point(5, 45),
            .Size = New Size(300, 18)
        }
        infoPanel.Controls.Add(lblDuration)

        sessionsPanel.Controls.Add(infoPanel)
        mainPanel.Controls.Add(sessionsPanel, 0, 1)

        ' Export options panel
        grpExportOptions = New GroupBox() With {
            .Text = "Export Options",
            .Dock = DockStyle.Fill,
            .Padding = New Padding(10)
        }

        rbExportSession = New RadioButton() With {
            .Text = "Export Selected Session",
            .Location = New Point(15, 25),
            .Size = New Size(200, 20),
            .Checked = True
        }
        grpExportOptions.Controls.Add(rbExportSession)

        rbExportDateRange = New RadioButton() With {
            .Text = "Export Date Range",
            .Location = New Point(15, 55),
            .Size = New Size(200, 20)
        }
        grpExportOptions.Controls.Add(rbExportDateRange)

        ' Date range controls
        lblStartDate = New Label() With {
            .Text = "Start Date:",
            .Location = New Point(35, 85),
            .Size = New Size(70, 20),
            .TextAlign = ContentAlignment.MiddleRight
        }
        grpExportOptions.Controls.Add(lblStartDate)

        dtpStartDate = New DateTimePicker() With {
            .Location = New Point(110, 82),
            .Size = New Size(200, 23),
            .Format = DateTimePickerFormat.Short,
            .Value = DateTime.Today.AddDays(-7),
            .Enabled = False
        }
        grpExportOptions.Controls.Add(dtpStartDate)

        lblEndDate = New Label() With {
            .Text = "End Date:",
            .Location = New Point(35, 115),
            .Size = New Size(70, 20),
            .TextAlign = ContentAlignment.MiddleRight
        }
        grpExportOptions.Controls.Add(lblEndDate)

        dtpEndDate = New DateTimePicker() With {
            .Location = New Point(110, 112),
            .Size = New Size(200, 23),
            .Format = DateTimePickerFormat.Short,
            .Value = DateTime.Today,
            .Enabled = False
        }
        grpExportOptions.Controls.Add(dtpEndDate)

        ' Progress bar
        exportProgressBar = New ProgressBar() With {
            .Location = New Point(15, grpExportOptions.Height - 60),
            .Size = New Size(grpExportOptions.Width - 30, 23),
            .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right,
            .Visible = False
        }
        grpExportOptions.Controls.Add(exportProgressBar)

        lblProgress = New Label() With {
            .Location = New Point(15, grpExportOptions.Height - 35),
            .Size = New Size(grpExportOptions.Width - 30, 20),
            .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right,
            .TextAlign = ContentAlignment.MiddleCenter,
            .Visible = False
        }
        grpExportOptions.Controls.Add(lblProgress)

        ' Wire up radio button events
        AddHandler rbExportSession.CheckedChanged, AddressOf ExportMode_Changed
        AddHandler rbExportDateRange.CheckedChanged, AddressOf ExportMode_Changed

        mainPanel.Controls.Add(grpExportOptions, 0, 2)

        ' Buttons panel
        Dim buttonPanel As New FlowLayoutPanel() With {
            .Dock = DockStyle.Fill,
            .FlowDirection = FlowDirection.RightToLeft,
            .Padding = New Padding(0, 5, 0, 0)
        }

        btnCancel = New Button() With {
            .Text = "Cancel",
            .Size = New Size(100, 30),
            .DialogResult = DialogResult.Cancel
        }
        buttonPanel.Controls.Add(btnCancel)

        btnExport = New Button() With {
            .Text = "Export to CSV",
            .Size = New Size(120, 30),
            .Enabled = False,
            .FlatStyle = FlatStyle.Flat,
            .BackColor = Color.FromArgb(0, 120, 215),
            .ForeColor = Color.White
        }
        buttonPanel.Controls.Add(btnExport)

        mainPanel.Controls.Add(buttonPanel, 0, 3)

        Controls.Add(mainPanel)

        ' Set cancel button
        CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Fills the list from the exporter and selects the first entry, which raises
    ''' SelectedIndexChanged and fills the detail labels.
    ''' </summary>
    Private Sub LoadSessions()
        Try
            lstSessions.Items.Clear()

            Dim sessions = _exporter.GetAvailableSessions()

            If sessions.Count = 0 Then
                ' The placeholder is a plain String, so the selection handler treats it as no
                ' session and leaves export disabled.
                lstSessions.Items.Add("(No sessions found)")
                btnExport.Enabled = False
                Return
            End If

            For Each session In sessions
                lstSessions.Items.Add(session)
            Next

            If lstSessions.Items.Count > 0 Then
                ' The list holds at least one session here, so this always selects the first one.
                lstSessions.SelectedIndex = 0
            End If

        Catch ex As Exception
            ' On failure the list stays empty, because it was cleared before the exporter call.
            MessageBox.Show($"Error loading sessions: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstSessions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSessions.SelectedIndexChanged
        ' Any item that is not a DataLogSessionInfo resets every detail label and clears
        ' _selectedSession.
        If lstSessions.SelectedItem Is Nothing OrElse Not TypeOf lstSessions.SelectedItem Is DataLogSessionInfo Then
            _selectedSession = Nothing
            lblSessionInfo.Text = "No session selected"
            lblRecordCount.Text = "Records: -"
            lblDuration.Text = "Duration: -"
            btnExport.Enabled = False
            Return
        End If

        _selectedSession = CType(lstSessions.SelectedItem, DataLogSessionInfo)

        lblSessionInfo.Text = $"Session: {_selectedSession.SessionId}"
        lblRecordCount.Text = $"Records: {_selectedSession.RecordCount:N0}"
        ' Whole hours come from TotalHours, so a session of 26 hours reads 26:00:00. The end
        ' time shows only HH:mm, without its date.
        lblDuration.Text = $"Duration: {Math.Floor(_selectedSession.Duration.TotalHours):00}:{_selectedSession.Duration.ToString("mm\:ss")} " &
                          $"({_selectedSession.StartTime:yyyy-MM-dd HH:mm} to {_selectedSession.EndTime:HH:mm})"

        ' A real session is selected, and date-range mode always allows export, so export is
        ' enabled in either mode.
        btnExport.Enabled = True
    End Sub

    ''' <summary>
    ''' Both radio buttons call this handler when the mode switches, so it runs twice per change. It
    ''' reads only the current state, so both runs give the same result.
    ''' </summary>
    Private Sub ExportMode_Changed(sender As Object, e As EventArgs)
        Dim isDateRange As Boolean = rbExportDateRange.Checked

        ' Enable/disable appropriate controls
        lstSessions.Enabled = Not isDateRange
        dtpStartDate.Enabled = isDateRange
        dtpEndDate.Enabled = isDateRange

        If isDateRange Then
            btnExport.Enabled = True
        Else
            ' In session mode, export stays disabled until a real session has been chosen.
            btnExport.Enabled = _selectedSession IsNot Nothing
        End If
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        LoadSessions()
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        If _exporting AndAlso e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
        End If
        MyBase.OnFormClosing(e)
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Try
            ' Get save location
            Using saveDialog As New SaveFileDialog()
                saveDialog.Filter = "CSV Files (*.csv)|*.csv"
                saveDialog.Title = "Export Session Data"

                ' A session export is named from its id plus the current time. Otherwise the name
                ' comes from the two picker dates in yyyyMMdd form.
                If rbExportSession.Checked AndAlso _selectedSession IsNot Nothing Then
                    saveDialog.FileName = $"Session_{_selectedSession.SessionId}_{DateTime.Now:yyyyMMdd_HHmmss}.csv"
                Else
                    saveDialog.FileName = $"DateRange_{dtpStartDate.Value:yyyyMMdd}_to_{dtpEndDate.Value:yyyyMMdd}.csv"
                End If

                ' Cancelling the save dialog returns before any progress UI is shown.
                If saveDialog.ShowDialog() <> DialogResult.OK Then Return

                ' Show progress UI
                exportProgressBar.Visible = True
                exportProgressBar.Value = 0
                lblProgress.Visible = True
                lblProgress.Text = "Preparing export..."
                btnExport.Enabled = False
                btnCancel.Enabled = False
                btnRefresh.Enabled = False
                _exporting = True
                ' The export runs on the UI thread, so DoEvents is what lets the progress bar and
                ' label repaint. The disabled buttons and the _exporting flag stop a refresh or a
                ' close from starting in the meantime.
                Application.DoEvents()

                ' Progress callback
                Dim progressCallback As Action(Of Integer) = Sub(percent)
                                                                 ' The value must lie within the bar's Minimum to
                                                                 ' Maximum range (0 to 100 by default). A value
                                                                 ' outside it throws, and the outer Catch handles
                                                                 ' that.
                                                                 exportProgressBar.Value = percent
                                                                 lblProgress.Text = $"Exporting... {percent}%"
                                                                 Application.DoEvents()
                                                             End Sub

                Dim success As Boolean = False

                ' Perform export
                If rbExportSession.Checked Then
                    ' Export selected session
                    lblProgress.Text = $"Exporting session {_selectedSession.SessionId}..."
                    Application.DoEvents()
                    ' A False return from the exporter leads to the failure message below, not to
                    ' an exception.
                    success = _exporter.ExportSession(_selectedSession.SessionId, saveDialog.FileName, progressCallback)
                Else
                    ' Export date range
                    lblProgress.Text = "Exporting date range..."
                    Application.DoEvents()
                    success = _exporter.ExportDateRange(dtpStartDate.Value,
                                                       dtpEndDate.Value,
                                                       saveDialog.FileName,
                                                       progressCallback)
                End If

                ' Hide progress UI
                exportProgressBar.Visible = False
                lblProgress.Visible = False
                btnExport.Enabled = True
                btnCancel.Enabled = True
                btnRefresh.Enabled = True
                _exporting = False

                If success Then
                    Dim result = MessageBox.Show($"Export completed successfully!{vbCrLf}{vbCrLf}" &
                                                $"File: {saveDialog.FileName}{vbCrLf}{vbCrLf}" &
                                                "Would you like to open the folder containing the exported file?",
                                                "Export Complete",
                                                MessageBoxButtons.YesNo,
                                                MessageBoxIcon.Information)

                    If result = DialogResult.Yes Then
                        ' Open folder and select file
                        System.Diagnostics.Process.Start("explorer.exe", $"/select,""{saveDialog.FileName}""")
                    End If

                    ' Close dialog
                    DialogResult = DialogResult.OK
                    ' DialogResult is set before Close so the caller of ShowDialog receives OK.
                    Close()
                Else
                    MessageBox.Show("Export failed. Please check the debug log for details.",
                                  "Export Error",
                                  MessageBoxButtons.OK,
                                  MessageBoxIcon.Error)
                End If
            End Using

        Catch ex As Exception
            ' This restores the same UI state as the normal path, so the user can retry after an
            ' exception.
            exportProgressBar.Visible = False
            lblProgress.Visible = False
            btnExport.Enabled = True
            btnCancel.Enabled = True
            btnRefresh.Enabled = True
            _exporting = False

            MessageBox.Show($"Export error: {ex.Message}",
                          "Error",
                          MessageBoxButtons.OK,
                          MessageBoxIcon.Error)
        End Try
    End Sub

End Class
