Imports System.Data.SQLite
Imports System.IO
Imports System.Globalization
Imports System.Windows.Forms
Imports System.Text.Json
Imports ChartDirector
Imports ChartDirector.Chart

Partial Public Class HistoricalViewerForm
    Inherits Form

    ' Smart disambiguation for parameters with same name in different units

    ' Color and line thickness preferences (persisted)

    ' Chart appearance settings

    ' Session filtering fields


    ''' <summary>
    ''' Copies a dialog's settings into the live chartAppearance field by field. It also pushes
    ''' visibility into the series checklist and colors into userSeriesColors, so that both the
    ''' checkboxes and the colors saved on close match what the dialog chose.
    ''' </summary>
    Private Sub ApplySettingsFromDialog(s As ChartAppearanceSettings)
        ' Copy all appearance settings from dialog to local settings
        chartAppearance.ChartTitle = s.ChartTitle
        chartAppearance.ChartTitleFontName = s.ChartTitleFontName
        chartAppearance.ChartTitleFontSize = s.ChartTitleFontSize
        chartAppearance.ChartTitleColor = s.ChartTitleColor
        chartAppearance.LeftAxisTitle = s.LeftAxisTitle
        chartAppearance.LeftAxisFontName = s.LeftAxisFontName
        chartAppearance.LeftAxisFontSize = s.LeftAxisFontSize
        chartAppearance.LeftAxisColor = s.LeftAxisColor
        chartAppearance.RightAxisTitle = s.RightAxisTitle
        chartAppearance.RightAxisFontName = s.RightAxisFontName
        chartAppearance.RightAxisFontSize = s.RightAxisFontSize
        chartAppearance.RightAxisColor = s.RightAxisColor
        chartAppearance.Left2AxisTitle = s.Left2AxisTitle
        chartAppearance.Left2AxisFontName = s.Left2AxisFontName
        chartAppearance.Left2AxisFontSize = s.Left2AxisFontSize
        chartAppearance.Left2AxisColor = s.Left2AxisColor
        chartAppearance.Right2AxisTitle = s.Right2AxisTitle
        chartAppearance.Right2AxisFontName = s.Right2AxisFontName
        chartAppearance.Right2AxisFontSize = s.Right2AxisFontSize
        chartAppearance.Right2AxisColor = s.Right2AxisColor
        chartAppearance.BackgroundColor = s.BackgroundColor
        chartAppearance.PlotAreaColor = s.PlotAreaColor
        chartAppearance.GridLineColor = s.GridLineColor
        chartAppearance.ShowGrid = s.ShowGrid
        chartAppearance.LineThickness = s.LineThickness
        ' Mirrored into currentLineThickness because that field, not chartAppearance, is what
        ' SaveColorPreferences writes to disk.
        currentLineThickness = s.LineThickness

        ' Copy axis label font/color settings
        chartAppearance.XAxisLabelFontName = s.XAxisLabelFontName
        chartAppearance.XAxisLabelFontSize = s.XAxisLabelFontSize
        chartAppearance.XAxisLabelColor = s.XAxisLabelColor
        chartAppearance.LeftAxisLabelFontName = s.LeftAxisLabelFontName
        chartAppearance.LeftAxisLabelFontSize = s.LeftAxisLabelFontSize
        chartAppearance.LeftAxisLabelColor = s.LeftAxisLabelColor
        chartAppearance.RightAxisLabelFontName = s.RightAxisLabelFontName
        chartAppearance.RightAxisLabelFontSize = s.RightAxisLabelFontSize
        chartAppearance.RightAxisLabelColor = s.RightAxisLabelColor
        chartAppearance.Left2AxisLabelFontName = s.Left2AxisLabelFontName
        chartAppearance.Left2AxisLabelFontSize = s.Left2AxisLabelFontSize
        chartAppearance.Left2AxisLabelColor = s.Left2AxisLabelColor
        chartAppearance.Right2AxisLabelFontName = s.Right2AxisLabelFontName
        chartAppearance.Right2AxisLabelFontSize = s.Right2AxisLabelFontSize
        chartAppearance.Right2AxisLabelColor = s.Right2AxisLabelColor

        ' Copy axis scaling settings
        chartAppearance.LeftAutoScale = s.LeftAutoScale
        chartAppearance.LeftAxisMin = s.LeftAxisMin
        chartAppearance.LeftAxisMax = s.LeftAxisMax
        chartAppearance.RightAutoScale = s.RightAutoScale
        chartAppearance.RightAxisMin = s.RightAxisMin
        chartAppearance.RightAxisMax = s.RightAxisMax
        chartAppearance.Left2AutoScale = s.Left2AutoScale
        chartAppearance.Left2AxisMin = s.Left2AxisMin
        chartAppearance.Left2AxisMax = s.Left2AxisMax
        chartAppearance.Right2AutoScale = s.Right2AutoScale
        chartAppearance.Right2AxisMin = s.Right2AxisMin
        chartAppearance.Right2AxisMax = s.Right2AxisMax

        ' Cleared before copying so that an axis assignment removed in the dialog does not linger
        ' from an earlier application.
        chartAppearance.AxisAssignments.Clear()
        For Each kvp In s.AxisAssignments
            chartAppearance.AxisAssignments(kvp.Key) = kvp.Value
        Next

        ' Apply per-series visibility
        For i% = 0 To chkListSeries.Items.Count - 1
            ' Series that the dialog has no visibility entry for default to visible. For example,
            ' a series added by a later import shows checked.
            Dim paramName$ = chkListSeries.Items(i).ToString()
            Dim v As Boolean = True
            If s.SeriesVisible.ContainsKey(paramName) Then v = s.SeriesVisible(paramName)
            chkListSeries.SetItemChecked(i, v)
            chartAppearance.SeriesVisible(paramName) = v
        Next

        ' Apply per-series colors
        For Each kvp In s.SeriesColors
            ' Colors are merged rather than replaced. A series absent from s.SeriesColors keeps
            ' its existing color in both dictionaries.
            Me.userSeriesColors(kvp.Key) = kvp.Value
            chartAppearance.SeriesColors(kvp.Key) = kvp.Value
        Next
    End Sub


    ' Handle the Manage Sessions button
    Private Sub btnManageSessions_Click(sender As Object, e As EventArgs) Handles btnManageSessions.Click
        ' The Session Manager is opened only when the database file exists; otherwise the user is
        ' told where the database is expected and nothing else changes.
        Try
            ' Check if database exists and has data
            If Not File.Exists(_databasePath) Then
                MessageBox.Show("Database file not found." & vbCrLf & vbCrLf &
                              "Path: " & _databasePath & vbCrLf & vbCrLf &
                              "Start data logging to create the database.",
                              "Database Not Found",
                              MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If


            Using SessionManagerDialog1 As New SessionManagerDialog(_connectionString, _databasePath)
                SessionManagerDialog1.ShowDialog(Me)
            End Using

            ' Refresh the parameter and session lists after returning from SessionManager
            LoadSeriesAndSessions()

            ' clear any currently loaded data and charts so the form is in a valid state
            currentData = Nothing
            ' After the session list is reloaded, the loaded data and both chart controls are
            ' cleared, so no chart remains on screen from data loaded before the reload.
            WinChartViewer1.Chart = Nothing
            WinViewPortControl1.Chart = Nothing
            lblRecordCount.Text = "Records: 0"

            ' inform the user that data may need to be refreshed
            MessageBox.Show("Session list refreshed. Please reload data if needed.",
                            "Refreshed",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Error opening Session Manager: " & ex.Message,
                          "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Implement the session filter button click handler
    Private Sub btnFilterSessions_Click(sender As Object, e As EventArgs) Handles btnFilterSessions.Click
        ' Nothing changes unless the dialog returns OK; cancelling keeps the previous filter and
        ' label exactly as they were.
        Try
            Using filterDialog As New SessionFilterDialog(_connectionString)
                If filterDialog.ShowDialog(Me) = DialogResult.OK Then
                    ' Get selected session IDs
                    sessionFilters = filterDialog.GetSelectedSessionIds()
                    ' The filter counts as active only when the dialog enables it and at least one
                    ' session ID comes back. An enabled filter with zero matches is treated the
                    ' same as clearing it.
                    isFilterActive = filterDialog.FilterEnabled

                    ' IMPORTANT: Check if filter is enabled
                    If Not isFilterActive OrElse sessionFilters.Count = 0 Then
                        ' If no sessions are selected or filter is disabled, clear filters
                        isFilterActive = False
                        lblFilterStatus.Text = ""
                        lblFilterStatus.Visible = False

                        ' Make sure we're showing a message if no sessions match
                        If sessionFilters.Count = 0 Then
                            ' This message is chosen whenever the ID list is empty, including when
                            ' the filter was also disabled. "All filters cleared" appears only for
                            ' a disabled filter that still returned IDs.
                            MessageBox.Show("No sessions match the selected filters.",
                                   "No Matches", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show("All filters cleared.", "Filters Cleared",
                                         MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        ' Update filter status
                        lblFilterStatus.Text = "Filter: " & sessionFilters.Count & " session(s) selected"
                        ' Applying the filter only updates state and the label; the chart is not
                        ' reloaded here, so the new filter takes effect on the next data load.
                        lblFilterStatus.Visible = True

                        ' Apply filter with a message
                        MessageBox.Show("Session filter applied. Click 'Load Data' to refresh the chart.",
                               "Filter Applied", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Error opening filter dialog: " & ex.Message, "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Method to load sessions with data status checking
    Private Sub LoadSessionsWithDataCheck()
        ' Both the status map and the list are cleared first, so a reload fully replaces them. If
        ' the query then fails, both stay empty.
        Try
            sessionDataStatus.Clear()
            lstSessions.Items.Clear()

            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' The LEFT JOIN keeps sessions that have no data rows, and COUNT(t.Id) counts only
                ' matched rows, so such sessions come back with RecordCount 0 instead of being
                ' dropped. The newest session IDs are listed first.
                Dim query = "
                    SELECT
                        s.SessionId,
                        s.SessionName,
                        s.StartTime,
                        s.EndTime,
                        s.EquipmentName,
                        COUNT(t.Id) as RecordCount
                    FROM LoggingSessions s
                    LEFT JOIN TimeSeriesData t ON s.SessionId = t.SessionId
                    GROUP BY s.SessionId, s.SessionName, s.StartTime, s.EndTime, s.EquipmentName
                    ORDER BY s.SessionId DESC"

                Using cmd As New SQLiteCommand(query, conn)
                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            Dim sessionId = reader.GetInt32(0)
                            Dim sessionName = reader.GetString(1)
                            Dim startTime = reader.GetString(2)
                            ' EndTime and EquipmentName may be NULL and become empty strings.
                            ' StartTime and SessionName are read directly, so a NULL in either
                            ' throws and lands in the Catch.
                            Dim endTime = If(Not reader.IsDBNull(3), reader.GetString(3), "")
                            Dim equipmentName = If(Not reader.IsDBNull(4), reader.GetString(4), "")
                            Dim recordCount = reader.GetInt32(5)

                            ' Determine if session has data
                            Dim hasData = recordCount > 0

                            ' Store data status
                            sessionDataStatus(sessionId) = hasData

                            ' Create display text
                            Dim displayText = $"[{sessionId}] {sessionName} - {startTime}"

                            ' Display example: session 12 named Pump test with 340 rows shows as
                            ' "[12] Pump test - " followed by its StartTime text and " (340
                            ' records)". With no rows, the text ends in " (EMPTY)" instead.
                            If Not hasData Then
                                displayText &= " (EMPTY)"
                            Else
                                displayText &= $" ({recordCount} records)"
                            End If

                            ' Create item object
                            Dim item = New SessionListItem() With {
                            .SessionId = sessionId,
                            .SessionName = sessionName,
                            .DisplayText = displayText,
                            .HasData = hasData,
                            .RecordCount = recordCount
                        }

                            lstSessions.Items.Add(item)
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show("Error loading sessions: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub InitializeSessionList()
        ' Set the ListBox properties
        lstSessions.DrawMode = DrawMode.OwnerDrawFixed
        ' With OwnerDrawFixed, the ListBox paints nothing itself; each 20-pixel row shows only
        ' what the DrawItem event draws.
        lstSessions.ItemHeight = 20

        ' Create legend label
        CreateSessionLegend()
    End Sub

    Private Sub CreateSessionLegend()
        ' Add a legend explaining the colors
        Dim legendLabel = Me.Controls.Find("lblSessionLegend", True)

        ' Controls.Find searches child containers too, so repeated calls find the existing label
        ' and never add a second legend.
        If legendLabel.Length = 0 Then
            ' Create legend if it doesn't exist
            Dim legend = New Label()
            legend.Name = "lblSessionLegend"
            legend.Text = "● White=Log  ● Green=Trend  ● Pink=Empty"
            legend.AutoSize = True
            legend.ForeColor = Color.Gray
            legend.Font = New Font("Arial", 8, FontStyle.Regular)
            ' The position is taken from lstSessions at the moment of creation; the label does not
            ' follow the list if the list later moves or resizes.
            legend.Location = New Point(lstSessions.Left, lstSessions.Bottom + 5)

            Me.Controls.Add(legend)
            legend.BringToFront()
        End If
    End Sub

    ' Save color/line preferences to disk
    Private Sub SaveColorPreferences()
        Try
            ' The file lives in the per-user roaming ApplicationData folder. The same path is
            ' rebuilt in LoadColorPreferences, so the two must stay identical.
            Dim settingsPath$ =
                Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                             "HistoricalViewer_ColorSettings.json")

            ' Writes JSON of the form {"userColors": {name: color, ...}, "lineThickness": n}.
            ' These key names are the ones LoadColorPreferences looks for.
            Dim settings As New Dictionary(Of String, Object) From {
                {"userColors", userSeriesColors},
                {"lineThickness", currentLineThickness}
            }

            Dim json$ =
                JsonSerializer.Serialize(settings, New JsonSerializerOptions With {.WriteIndented = True})
            File.WriteAllText(settingsPath, json)
        Catch ex As Exception
            ' Non-fatal: ignore save failures quietly
        End Try
    End Sub

    ' Load color/line preferences from disk (if present)
    Private Sub LoadColorPreferences()
        ' A missing file leaves both fields untouched. Any exception is swallowed, so the fields
        ' keep whatever values had been assigned before the failure.
        Try
            Dim settingsPath$ =
                Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                             "HistoricalViewer_ColorSettings.json")

            If File.Exists(settingsPath) Then
                Dim json$ = File.ReadAllText(settingsPath)
                Dim settings = JsonSerializer.Deserialize(Of Dictionary(Of String, JsonElement))(json)

                If settings.ContainsKey("userColors") Then
                    ' The saved dictionary replaces userSeriesColors outright rather than merging
                    ' into it. Colors already assigned in memory before this call are lost.
                    userSeriesColors =
                        JsonSerializer.Deserialize(Of Dictionary(Of String, Integer))(
                            settings("userColors").GetRawText()
                        )
                End If

                If settings.ContainsKey("lineThickness") Then
                    ' GetInt32 throws if the stored value is not an integer; the Catch then keeps
                    ' the earlier thickness, while any colors loaded just above stay loaded.
                    currentLineThickness = settings("lineThickness").GetInt32()
                End If
            End If
        Catch ex As Exception
            ' Non-fatal: ignore load failures quietly
        End Try
    End Sub


    ''' <summary>
    ''' Handles the Import button click - loads a CSV data log file and plots it
    ''' without requiring a database.
    ''' </summary>
    Private Sub ImportBtn_Click(sender As Object, e As EventArgs) Handles ImportBtn.Click
        Try
            Using ofd As New OpenFileDialog()
                ofd.Title = "Select CSV Data Log File"
                ofd.Filter = "CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
                ofd.FilterIndex = 1

                ' Returning here still runs the Finally block, which only resets the cursor and
                ' re-enables the button, both already in that state.
                If ofd.ShowDialog() <> DialogResult.OK Then Return

                Cursor = Cursors.WaitCursor
                ImportBtn.Enabled = False

                ' Any exception thrown while parsing or plotting surfaces in the message box
                ' below. The Finally block restores the cursor and button whether or not the
                ' import succeeds.
                ImportCsvFile(ofd.FileName)
            End Using
        Catch ex As Exception
            MessageBox.Show("Error importing CSV file: " & ex.Message, "Import Error",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
            ImportBtn.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Parses a data-log CSV file and loads it into currentData for plotting.
    ''' Handles the format exported by LogFileWriter where:
    '''   Column 0 = Date (MMddyyyy), Column 1 = Time HH:mm:ss
    '''   Parameter name may have format: NAME or *NAME (asterisk = digital)
    '''   Unit may be in parentheses at end of column name: NAME (F) or *NAME (F)
    '''   Trend parameters reference other parameters by column index (*ColX
    '''   or *ColX (unit) -- the value is the column header of the referenced
    '''   parameter, e.g. *Col50 (F), and should not be plotted as a series.
    '''   Rows between "Data Log Started" and "Data Log Ended" are parsed.
    '''   Rows after "Data Log Ended" (BH2 markers) are ignored.
    ''' </summary>
    Private Sub ImportCsvFile(filePath As String)
        Dim allLines$() = File.ReadAllLines(filePath)

        ' At least a header line and one data line are required before any parsing starts.
        If allLines.Length < 2 Then
            MessageBox.Show("The CSV file is empty or has no data rows.", "Import Error",
                           MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim headerFields$() = SplitCsvLine(allLines(0))
        ' Finds the notes column by its exact header text, ignoring case. When present, that
        ' column both marks where data ends and is excluded from the series.
        Dim notesIdx% = -1
        For i% = 0 To headerFields.Length - 1
            If headerFields(i).Trim().Equals("* Data Log Notes", StringComparison.OrdinalIgnoreCase) Then
                notesIdx = i
                Exit For
            End If
        Next

        Dim headerColIndices As New List(Of Integer)
        Dim isDigitalMap As New Dictionary(Of Integer, Boolean)
        ' Columns 0 and 1 hold date and time, so series start at column 2. Blank headers and the
        ' notes column are skipped. A leading asterisk marks the column as digital, keyed by
        ' column index.
        For i% = 2 To headerFields.Length - 1
            Dim rawName$ = headerFields(i).Trim()
            If String.IsNullOrEmpty(rawName) OrElse i = notesIdx Then Continue For
            headerColIndices.Add(i)
            isDigitalMap(i) = rawName.StartsWith("*")
        Next

        If headerColIndices.Count = 0 Then
            MessageBox.Show("No data columns found in the CSV header.", "Import Error",
                           MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim dataEndLine% = allLines.Length - 1
        If notesIdx >= 0 Then
            For i% = 1 To allLines.Length - 1
                Dim fields$() = SplitCsvLine(allLines(i))
                If notesIdx < fields.Length AndAlso
                   fields(notesIdx).Trim().Equals("Data Log Ended", StringComparison.OrdinalIgnoreCase) Then
                    dataEndLine = i - 2
                    If dataEndLine < 1 Then dataEndLine = 1
                    Exit For
                End If
            Next
        End If

        Dim tempData As New Dictionary(Of String, List(Of HistoricalDataPoint))
        Dim tempDigital As New HashSet(Of String)
        Dim tempUnits As New Dictionary(Of String, String)
        Dim colToDisplay As New Dictionary(Of Integer, String)

        For Each cIdx In headerColIndices
            Dim rawName$ = headerFields(cIdx).Trim()
            Dim baseName$ = rawName
            If isDigitalMap(cIdx) Then baseName = rawName.TrimStart("*"c).Trim()

            ' Extract unit from parentheses at end: "NAME (F)" -> unit "F"
            Dim unitMatch = System.Text.RegularExpressions.Regex.Match(baseName, "\(([^)]+)\)\s*$")
            If unitMatch.Success Then
                Dim unit As String = unitMatch.Groups(1).Value
                ' The base name without unit is used for lookups: "NAME"
                baseName = baseName.Substring(0, unitMatch.Index).Trim()
                tempUnits(baseName) = unit
            End If

            ' Columns that reduce to the same base name share one key, so their values are
            ' appended into the same series list.
            colToDisplay(cIdx) = baseName
            tempData(baseName) = New List(Of HistoricalDataPoint)()
            If isDigitalMap(cIdx) Then tempDigital.Add(baseName)
        Next

        Dim validCount% = 0
        For i% = 1 To dataEndLine
            Dim f$() = SplitCsvLine(allLines(i))
            If f.Length < 2 Then Continue For

            Dim dateStr$ = f(0).Trim()
            Dim timeStr$ = f(1).Trim()
            If String.IsNullOrEmpty(dateStr) OrElse String.IsNullOrEmpty(timeStr) Then Continue For

            Dim ts As DateTime
            If TryParseCsvTimestamp(dateStr, timeStr, ts) Then
                For Each cIdx In headerColIndices
                    ' Short rows and empty cells are skipped per column, so a series simply has no
                    ' point at that timestamp.
                    If cIdx >= f.Length Then Continue For
                    Dim csvVal$ = f(cIdx).Trim()
                    If String.IsNullOrEmpty(csvVal) Then Continue For

                    Dim baseName$ = colToDisplay(cIdx)
                    Dim isDigital As Boolean = isDigitalMap(cIdx)

                    Dim val As Double
                    ' Cells that are not numbers, such as column-reference text, fail TryParse and
                    ' add no point. A column made only of such cells ends up empty.
                    If Double.TryParse(csvVal, NumberStyles.Any, CultureInfo.InvariantCulture, val) Then
                        Dim textVal$ = Nothing
                        ' Digital values are collapsed to two levels: 1 or more becomes On and is
                        ' plotted at 100, and anything lower becomes Off at 0. For example, 0.5
                        ' gives Off and 0.
                        If isDigital Then
                            If val >= 1.0 Then
                                textVal = "On"
                                val = 100
                            Else
                                textVal = "Off"
                                val = 0
                            End If
                        End If
                        tempData(baseName).Add(New HistoricalDataPoint() With {
                            .Timestamp = ts,
                            .Value = val,
                            .OriginalTextValue = textVal,
                            .IsDigital = isDigital
                        })
                    End If
                Next
                validCount += 1
            End If
        Next

        ' Without a single parsed timestamp, the import stops here and the previously loaded data
        ' and chart stay as they were.
        If validCount = 0 Then
            MessageBox.Show("No valid data rows were found in the CSV file.", "Import Error",
                           MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Remove trend parameters (*ColX references) from series -
        ' they are stored as series but are only meaningful as references.
        Dim toRemove = tempData.Where(Function(kv) kv.Value.Count = 0).Select(Function(kv) kv.Key).ToList()
        For Each name As String In toRemove
            tempData.Remove(name)
            tempDigital.Remove(name)
            tempUnits.Remove(name)
        Next

        ' ===== Parameters are drawn ONLY from the CSV file =====
        currentData = tempData
        digitalParameters = tempDigital
        parameterUnits = tempUnits

        ' Clear disambiguation dictionaries
        _displayToInternal.Clear()
        _internalToDisplay.Clear()

        ' Populate the parameter checklist
        chkListSeries.Items.Clear()
        ' The palette index advances for every series, including those with a saved color. The
        ' third series therefore takes seriesColors(2 Mod length) if it has no saved color.
        Dim colorIdx% = 0
        For Each kvp In currentData
            chkListSeries.Items.Add(kvp.Key, True)
            If Not userSeriesColors.ContainsKey(kvp.Key) Then
                userSeriesColors(kvp.Key) = seriesColors(colorIdx Mod seriesColors.Length)
            End If
            colorIdx += 1
        Next

        ' Determine data time boundaries
        Dim totalPts% = 0
        Dim overallStart As DateTime = DateTime.MaxValue
        Dim overallEnd As DateTime = DateTime.MinValue

        For Each kvp In currentData
            totalPts += kvp.Value.Count
            If kvp.Value.Count > 0 Then
                ' Each series' first and last points are taken as its time bounds, which relies on
                ' the file rows being in time order.
                Dim st = kvp.Value.First().Timestamp
                Dim et = kvp.Value.Last().Timestamp
                If st < overallStart Then overallStart = st
                If et > overallEnd Then overallEnd = et
            End If
        Next

        If overallStart < overallEnd Then
            ' Padding is 2% of the span with a 10-second minimum. A one-hour span (3600 s) gets 72
            ' s on each side, and a 100 s span gets 10 s rather than 2 s.
            Dim pad As Double = Math.Max((overallEnd - overallStart).TotalSeconds * 0.02, 10.0)
            fullStartDate = overallStart.AddSeconds(-pad)
            fullEndDate = overallEnd.AddSeconds(pad)
        Else
            ' When every point shares one timestamp, the span is zero, so a fixed one minute on
            ' each side gives the chart a non-empty range.
            fullStartDate = overallStart.AddMinutes(-1)
            fullEndDate = overallEnd.AddMinutes(1)
        End If

        dtpStartDate.Value = fullStartDate
        dtpEndDate.Value = fullEndDate
        lblRecordCount.Text = $"Records: {totalPts:N0} (CSV Import)"

        If tempDigital.Count > 0 Then
            lblRecordCount.Text &= $" | Digital: {tempDigital.Count}"
        End If

        ' Resets the viewer to show the whole range, keeping the viewport dates in step with the
        ' full dates before both controls are redrawn.
        WinChartViewer1.ViewPortWidth = 1.0
        WinChartViewer1.ViewPortLeft = 0.0
        viewPortStartDate = fullStartDate
        viewPortEndDate = fullEndDate

        DrawChart(WinChartViewer1)
        DrawViewport(WinViewPortControl1)

        Try
            ' Legend failures are ignored so that a legend problem does not undo an import that
            ' has already replaced currentData.
            BuildChartLegend()
        Catch
        End Try

        ' The export, zoom and settings buttons are enabled only after a successful import; the
        ' early Returns above leave them in their prior state.
        btnExport.Enabled = True
        btnZoomIn.Enabled = True
        btnZoomOut.Enabled = True
        btnResetZoom.Enabled = True
        btnExportPDF.Enabled = True
        btnChartSettings.Enabled = True

        MessageBox.Show(
            $"Successfully imported {totalPts:N0} data points across " &
            $"{currentData.Count} series from:" & vbCrLf & Path.GetFileName(filePath),
            "CSV Import Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


    ''' <summary>
    ''' Parses a timestamp from CSV columns: Date formatted as MMddyyyy (e.g. "07022024")
    ''' and Time formatted as HH:mm:ss or H:mm:ss (e.g. "14:30:00").
    ''' </summary>
    Private Shared Function TryParseCsvTimestamp(dateStr$, timeStr$, ByRef result As DateTime) As Boolean
        ' Result is reset first, so it holds MinValue whenever False is returned from the Catch.
        result = DateTime.MinValue
        Try
            ' The fast path needs an 8-character numeric date read as MMddyyyy. "07022024" gives
            ' month 7, day 2, year 2024, and "14:30:00" gives 14:30:00. A two-part time such as
            ' "14:30" gets 0 seconds.
            If dateStr.Length = 8 Then
                Dim num As Integer = 0
                If Integer.TryParse(dateStr, num) Then
                    Dim month = Integer.Parse(dateStr.Substring(0, 2))
                    Dim day = Integer.Parse(dateStr.Substring(2, 2))
                    Dim yr = Integer.Parse(dateStr.Substring(4, 4))

                    Dim parts = timeStr.Split(":"c)
                    If parts.Length >= 3 Then
                        Dim hr = Integer.Parse(parts(0))
                        Dim mn = Integer.Parse(parts(1))
                        Dim sc = Integer.Parse(parts(2))
                        ' An impossible date or time, such as month 13 or hour 25, makes the
                        ' DateTime constructor throw, which the Catch turns into False.
                        result = New DateTime(yr, month, day, hr, mn, sc)
                        Return True
                    ElseIf parts.Length = 2 Then
                        Dim hr = Integer.Parse(parts(0))
                        Dim mn = Integer.Parse(parts(1))
                        result = New DateTime(yr, month, day, hr, mn, 0)
                        Return True
                    End If
                End If
            End If

            ' Fallback: try standard DateTime.Parse on combined "date time" string
            Return DateTime.TryParse(dateStr & " " & timeStr, result)
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Splits a CSV line respecting double-quoted fields.
    ''' </summary>
    Private Shared Function SplitCsvLine(line$) As String()
        ' A quote toggles quoted mode and is not copied, and commas inside quotes stay in the
        ' field. For example, a,"b,c","d""e" yields a, b,c and d"e.
        Dim result As New List(Of String)
        Dim current As New Text.StringBuilder()
        Dim inQuote As Boolean = False

        For i As Integer = 0 To line.Length - 1
            Dim ch = line(i)
            If ch = """"c Then
                If inQuote AndAlso i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                    ' Escaped quote inside quoted field
                    current.Append(""""c)
                    ' Advancing the loop variable skips the second quote of a doubled pair, so the
                    ' pair produces a single quote character.
                    i += 1
                Else
                    inQuote = Not inQuote
                End If
            ElseIf ch = ","c AndAlso Not inQuote Then
                result.Add(current.ToString())
                current.Clear()
            Else
                current.Append(ch)
            End If
        Next

        ' The last field is always added, so an empty line yields one empty field and a trailing
        ' comma yields a final empty field.
        result.Add(current.ToString())
        Return result.ToArray()
    End Function

    ' Save color/line preferences when the form is closing
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        ' Preferences are saved before the base call raises FormClosing to its handlers, so they
        ' are written even if a handler then cancels the close.
        SaveColorPreferences()
        MyBase.OnFormClosing(e)
    End Sub

End Class
