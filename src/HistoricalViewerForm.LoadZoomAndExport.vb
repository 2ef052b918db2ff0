Imports System.Data.SQLite
Imports System.IO

Partial Public Class HistoricalViewerForm
    Inherits Form

    ' === CONTROLS ===

    ' Current analytics report (used for step data in the export footer)

    ' === DATABASE AND DATA ===

    ' === CHART VIEW STATE ===

    ' === SETUP INFO ===

    ' === BATCH INFO (populated when opened from Analytics form) ===


    ''' <summary>
    ''' Validates the selection, resolves either one session or the session filter list, loads the
    ''' data, sets the full time extent, draws the chart and the viewport control, rebuilds the
    ''' legend, and then enables the chart and export buttons. The Finally block always restores the
    ''' cursor and re-enables Load Data, including on an early return inside the Try.
    ''' </summary>
    Private Sub btnLoadData_Click(sender As Object, e As EventArgs) Handles btnLoadData.Click
        ' Get selected parameters from checked list
        Dim selectedParameters As New List(Of String)

        ' The item text is the parameter name. The same strings key currentData and are looked up
        ' again by the export.
        For i As Integer = 0 To chkListSeries.Items.Count - 1
            If chkListSeries.GetItemChecked(i) Then
                selectedParameters.Add(chkListSeries.Items(i).ToString())
            End If
        Next

        If selectedParameters.Count = 0 Then
            MessageBox.Show("Please select at least one parameter.", "No Parameters",
                          MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If dtpEndDate.Value < dtpStartDate.Value Then
            MessageBox.Show("End date must be after start date.", "Invalid Range",
                          MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Try
            Me.Cursor = Cursors.WaitCursor
            btnLoadData.Enabled = False

            ' Get selected session ID (if any)
            Dim selectedSessionId As Integer? = Nothing
            ' Index 0 is never treated as a session, so selecting it leaves selectedSessionId as
            ' Nothing and the load is bounded only by the date range.
            If lstSessions.SelectedIndex > 0 Then
                Dim selectedSession As SessionListItem = TryCast(lstSessions.SelectedItem, SessionListItem)
                If selectedSession IsNot Nothing Then
                    ' When HasData is False the operator chooses whether to go on; answering No
                    ' exits before any data is loaded or the chart is touched.
                    If Not selectedSession.HasData Then
                        ' Ask user if they want to continue with empty session
                        Dim emptyResult As DialogResult = MessageBox.Show(
                            $"Session {selectedSession.SessionId} is empty (no data).{vbCrLf}Continue anyway?",
                            "Empty Session",
                            MessageBoxButtons.YesNo,
                            MessageBoxIcon.Warning)
                        If emptyResult = DialogResult.No Then
                            Me.Cursor = Cursors.Default
                            btnLoadData.Enabled = True
                            Return
                        End If
                    End If
                    selectedSessionId = selectedSession.SessionId
                End If
            End If
            ' The frequency text is passed to the loader unchanged.
            Dim selectedFrequency As String = cboFrequency.SelectedItem.ToString()

            ' If filter is active, pass session filters; otherwise use selected session
            Dim filtersToUse As List(Of Integer) = Nothing
            ' An active, non-empty filter list takes precedence. The single session id is cleared
            ' so that only one of the two reaches LoadDataFromDatabase.
            If isFilterActive AndAlso sessionFilters IsNot Nothing AndAlso sessionFilters.Count > 0 Then
                filtersToUse = sessionFilters
                selectedSessionId = Nothing ' Don't use single session when filters are active
            End If

            ' Load data using existing function
            currentData = LoadDataFromDatabase(selectedParameters, dtpStartDate.Value, dtpEndDate.Value, selectedSessionId, selectedFrequency, filtersToUse)

            ' Calculate total records and count digital parameters
            Dim totalRecords As Integer = 0
            ' Sums the points of every series, so a timestamp shared by three series counts as
            ' three records.
            For Each kvp In currentData
                totalRecords += kvp.Value.Count
            Next
            ' The count is read after loading because the label reports digital series among the
            ' data just loaded.
            Dim digitalCount As Integer = digitalParameters.Count

            ' Update record count label with digital parameter info
            lblRecordCount.Text = "Records: " & totalRecords.ToString("N0")
            If digitalCount > 0 Then
                lblRecordCount.Text &= $" | Digital: {digitalCount}"
            End If

            ' On an empty result both charts are cleared and every chart and export button is
            ' disabled, so zoom or export can't act on the previous load's chart.
            If totalRecords = 0 Then
                MessageBox.Show("No data found for selected parameters and date range.", "No Data",
                              MessageBoxButtons.OK, MessageBoxIcon.Information)
                WinChartViewer1.Chart = Nothing
                WinViewPortControl1.Chart = Nothing
                btnExport.Enabled = False
                btnZoomIn.Enabled = False
                btnZoomOut.Enabled = False
                btnResetZoom.Enabled = False
                btnExportPDF.Enabled = False
                btnChartSettings.Enabled = False
                Return
            End If

            ' Calculate data extent and set viewport with 2% padding
            ' Note: We don't snap to INCREMENTAL boundaries because the actual data collection
            ' may start at arbitrary times. Snapping causes the viewport to show empty space.
            Dim dataMinTime As DateTime = DateTime.MaxValue
            ' Starts at the opposite extremes so the first non-empty series always replaces both
            ' bounds.
            Dim dataMaxTime As DateTime = DateTime.MinValue
            For Each kvp In currentData
                If kvp.Value IsNot Nothing AndAlso kvp.Value.Count > 0 Then
                    Dim seriesMin As DateTime = kvp.Value.First().Timestamp
                    Dim seriesMax As DateTime = kvp.Value.Last().Timestamp
                    If seriesMin < dataMinTime Then dataMinTime = seriesMin
                    If seriesMax > dataMaxTime Then dataMaxTime = seriesMax
                End If
            Next

            ' Add 2% padding so first/last data points aren't at the very edge
            If dataMinTime < dataMaxTime Then
                ' Padding is 2% of the span with a 10-second floor. A one-hour span (3600 s) gets
                ' 72 s on each side; a five-minute span (300 s) would get 6 s, so the floor raises
                ' it to 10 s. When every point has the same timestamp, the pickers' range is used
                ' instead.
                Dim dataRange As TimeSpan = dataMaxTime - dataMinTime
                Dim padding As Double = Math.Max(dataRange.TotalSeconds * 0.02, 10)
                fullStartDate = dataMinTime.AddSeconds(-padding)
                fullEndDate = dataMaxTime.AddSeconds(padding)
            Else
                fullStartDate = dtpStartDate.Value
                fullEndDate = dtpEndDate.Value
            End If

            ' Reset viewport to full range (ViewPortWidth=1 means show all data)
            WinChartViewer1.ViewPortWidth = 1
            WinChartViewer1.ViewPortLeft = 0
            viewPortStartDate = fullStartDate
            viewPortEndDate = fullEndDate

            ' Draw charts
            DrawChart(WinChartViewer1)
            DrawViewport(WinViewPortControl1)

            ' Build the chart legend (includes dynamic series toggle checkboxes)
            BuildChartLegend()

            ' Enable export and zoom buttons
            btnExport.Enabled = True
            btnZoomIn.Enabled = True
            btnZoomOut.Enabled = True
            btnResetZoom.Enabled = True
            btnExportPDF.Enabled = True
            btnChartSettings.Enabled = True

        Catch ex As Exception
            MessageBox.Show("Error loading data: " & ex.Message, "Error",
                          MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            btnLoadData.Enabled = True
        End Try
    End Sub

    ' === VIEWPORT CONTROL EVENTS ===
    Private Sub OnViewPortChanged(sender As Object, e As ChartDirector.WinViewPortEventArgs) _
        Handles WinChartViewer1.ViewPortChanged

        ' The chart image is redrawn only when the viewer asks for it. The viewport control and
        ' zoom text are refreshed on every viewport change, including a plain pan.
        If e.NeedUpdateChart Then
            DrawChart(WinChartViewer1)
        End If
        If e.NeedUpdateImageMap Then
            WinChartViewer1.updateDisplay()
        End If

        ' Update the viewport control
        DrawViewport(WinViewPortControl1)

        ' Show zoom percentage in record count label
        UpdateZoomIndicator()
    End Sub

    ''' <summary>
    ''' Strips any earlier " | Zoom: n%" suffix and appends the current one, so repeated zooms never
    ''' stack suffixes. A ViewPortWidth of 0.25 gives " | Zoom: 25%". At 99.9% or more no suffix is
    ''' added, so a full view shows only the record text.
    ''' </summary>
    Private Sub UpdateZoomIndicator()
        ' Remove existing zoom indicator and add new one
        If currentData IsNot Nothing Then
            Dim zoomPct As Double = WinChartViewer1.ViewPortWidth * 100.0
            Dim baseText As String = lblRecordCount.Text

            ' Remove any existing zoom text
            Dim zoomIndex As Integer = baseText.IndexOf(" | Zoom:")
            If zoomIndex > 0 Then
                baseText = baseText.Substring(0, zoomIndex)
            End If

            ' Add zoom info if zoomed
            If zoomPct < 99.9 Then
                baseText &= $" | Zoom: {zoomPct:F0}%"
            End If

            lblRecordCount.Text = baseText
        End If
    End Sub

    ' === ZOOM BUTTON EVENTS ===
    Private Sub btnZoomIn_Click(sender As Object, e As EventArgs) Handles btnZoomIn.Click
        ' Halves the visible fraction of the time axis; the zoom-out button doubles it. ZoomChart
        ' clamps both results.
        ZoomChart(0.5) ' Zoom in: viewport becomes half as wide
    End Sub

    Private Sub btnZoomOut_Click(sender As Object, e As EventArgs) Handles btnZoomOut.Click
        ZoomChart(2.0) ' Zoom out: viewport becomes twice as wide
    End Sub

    Private Sub btnResetZoom_Click(sender As Object, e As EventArgs) Handles btnResetZoom.Click
        ResetChartZoom()
    End Sub

    ' Zoom the chart by a given factor, centered on the current viewport center
    Private Sub ZoomChart(factor As Double)
        ' Keeps the centre of the view fixed. With width 0.5 and left 0.2, the centre is 0.45; a
        ' factor of 0.5 gives width 0.25 and left 0.325. Width is held between 0.01 and 1, and
        ' left between 0 and 1 − width. Zooming out from width 0.8 with factor 2 gives 1.6, which
        ' clamps to 1, and left then clamps to 0.
        If currentData Is Nothing OrElse currentData.Count = 0 Then Return

        Dim viewportWidth As Double = WinChartViewer1.ViewPortWidth
        Dim viewportCenter As Double = WinChartViewer1.ViewPortLeft + viewportWidth / 2

        ' Calculate new width (factor < 1 means zoom in, > 1 means zoom out)
        Dim newWidth As Double = viewportWidth * factor

        ' Clamp to valid range
        newWidth = Math.Max(0.01, Math.Min(1.0, newWidth)) ' Allow up to 100x zoom

        ' Calculate new left position centered on current center
        Dim newLeft As Double = viewportCenter - newWidth / 2

        ' Clamp left to valid range
        newLeft = Math.Max(0, Math.Min(1 - newWidth, newLeft))

        ' Set the new viewport
        WinChartViewer1.ViewPortLeft = newLeft
        ' updateViewPort makes the viewer raise ViewPortChanged, where OnViewPortChanged redraws
        ' the chart and the viewport control.
        WinChartViewer1.ViewPortWidth = newWidth

        ' Update display
        WinChartViewer1.updateViewPort(True, False)
    End Sub

    ' === MOUSE WHEEL ZOOM ===
    Private Sub WinChartViewer1_MouseWheel(sender As Object, e As MouseEventArgs) Handles WinChartViewer1.MouseWheel
        ' One wheel notch scales the visible width by 0.8 or by 1.25. These are reciprocals, so a
        ' notch in followed by a notch out restores the width unless a clamp intervened.
        If currentData Is Nothing OrElse currentData.Count = 0 Then Return

        ' Mouse wheel up = zoom in, wheel down = zoom out
        Dim zoomFactor As Double
        If e.Delta > 0 Then
            zoomFactor = 0.8  ' Zoom in
        Else
            zoomFactor = 1.25 ' Zoom out
        End If

        ' Get mouse position relative to chart (X axis)
        Dim leftAxisWidth As Integer = 70 + If(HasLeft2AxisData(), 60, 0)
        Dim rightAxisWidth As Integer = 40 + If(HasRightAxisData(), 30, 0) + If(HasRight2AxisData(), 60, 0)
        Dim chartWidth As Integer = WinChartViewer1.Width - leftAxisWidth - rightAxisWidth

        Dim mousePercent As Double = 0.5 ' Default to center
        ' If the margins leave no plot width, the zoom is centred instead of following the
        ' pointer.
        If chartWidth > 0 Then
            mousePercent = (e.X - leftAxisWidth) / CDbl(chartWidth)
            mousePercent = Math.Max(0, Math.Min(1, mousePercent))
        End If

        ' Calculate new width based on zoom factor
        Dim viewportWidth As Double = WinChartViewer1.ViewPortWidth
        ' Converts the pointer to a position on the full time range. Subtracting newWidth ×
        ' mousePercent below keeps that time under the pointer. From width 1, left 0 and pointer
        ' at 0.25, zooming in gives width 0.8 and left 0.25 − 0.2 = 0.05.
        Dim mousePosition As Double = WinChartViewer1.ViewPortLeft + viewportWidth * mousePercent

        ' Calculate new width
        Dim newWidth As Double = viewportWidth * zoomFactor
        newWidth = Math.Max(0.01, Math.Min(1.0, newWidth)) ' Allow up to 100x zoom

        ' Calculate new left position centered on mouse
        Dim newLeft As Double = mousePosition - newWidth * mousePercent

        ' Clamp left to valid range
        newLeft = Math.Max(0, Math.Min(1 - newWidth, newLeft))

        ' Set the new viewport
        WinChartViewer1.ViewPortLeft = newLeft
        WinChartViewer1.ViewPortWidth = newWidth

        ' Update display
        WinChartViewer1.updateViewPort(True, False)
    End Sub

    ''' <summary>
    ''' Moves the view by a fraction of the visible width. With width 0.4 and left 0.5, a step of
    ''' 0.1 gives 0.54. Left is clamped to 1 − width, here 0.6, so panning stops at either end of
    ''' the data.
    ''' </summary>
    Private Sub ScrollChart(percentage As Double)
        ' Pan the chart left/right by a percentage of the viewport width
        If currentData Is Nothing OrElse currentData.Count = 0 Then Return

        Dim newLeft As Double = WinChartViewer1.ViewPortLeft + WinChartViewer1.ViewPortWidth * percentage

        ' Clamp to valid range (keep viewport within data bounds)
        newLeft = Math.Max(0, Math.Min(1 - WinChartViewer1.ViewPortWidth, newLeft))

        WinChartViewer1.ViewPortLeft = newLeft

        ' Update display
        WinChartViewer1.updateViewPort(True, False)
    End Sub

    ''' <summary>
    ''' Resets the vertical viewport too, then draws both charts directly before asking the viewer
    ''' to refresh both the chart and its image map.
    ''' </summary>
    Private Sub ResetChartZoom()
        ' Reset viewport to show all data
        WinChartViewer1.ViewPortLeft = 0
        WinChartViewer1.ViewPortWidth = 1
        WinChartViewer1.ViewPortTop = 0
        WinChartViewer1.ViewPortHeight = 1

        ' Redraw with full range
        DrawChart(WinChartViewer1)
        DrawViewport(WinViewPortControl1)
        ' Force immediate display update to reflect the reset viewport
        WinChartViewer1.updateViewPort(True, True)
    End Sub

    ''' <summary>
    ''' Double-clicking the chart is a shortcut for the Reset Zoom button.
    ''' </summary>
    Private Sub ChartViewer_DoubleClick(sender As Object, e As EventArgs) Handles WinChartViewer1.DoubleClick
        ResetChartZoom()
    End Sub

    ' === KEYBOARD CONTROLS ===
    Private Sub HistoricalViewer_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Only handle if not in an input control
        If TypeOf ActiveControl Is TextBox OrElse TypeOf ActiveControl Is ComboBox OrElse
           TypeOf ActiveControl Is DateTimePicker OrElse TypeOf ActiveControl Is ListBox OrElse
           TypeOf ActiveControl Is CheckedListBox Then
            Return
        End If

        ' The keys act only after a load has produced data; before that, ZoomChart and ScrollChart
        ' would also return early.
        If currentData Is Nothing OrElse currentData.Count = 0 Then
            Return
        End If

        ' Plus and minus use the same factors as the zoom buttons. The arrows pan by 10% of the
        ' visible width, and Home is the same as Reset Zoom.
        Select Case e.KeyCode
            Case Keys.Up

            Case Keys.Add, Keys.Oemplus
                ' Zoom in
                ZoomChart(0.5)
                e.Handled = True

            Case Keys.Subtract, Keys.OemMinus
                ' Zoom out
                ZoomChart(2.0)
                e.Handled = True

            Case Keys.Left
                ' Pan left
                ScrollChart(-0.1)
                e.Handled = True

            Case Keys.Right
                ' Pan right
                ScrollChart(0.1)
                e.Handled = True

            Case Keys.Home
                ' Reset zoom
                ResetChartZoom()
                e.Handled = True

            ' Ctrl+E goes through PerformClick, so the keyboard export follows the same filename,
            ' dialog and error handling as the Export button.
            Case Keys.E
                ' Export data (check for Ctrl modifier)
                If e.Control Then
                    btnExport.PerformClick()
                    e.Handled = True
                End If

        End Select
    End Sub

    ' === SELECT/DESELECT ALL BUTTONS ===
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        ' Select all series via checkboxes and sync with legend
        For i As Integer = 0 To chkListSeries.Items.Count - 1
            ' All checks are set before SyncLegendFromSeriesList runs, so it reads the final state
            ' of every item.
            chkListSeries.SetItemChecked(i, True)
        Next
        SyncLegendFromSeriesList()
    End Sub

    Private Sub btnDeselectAll_Click(sender As Object, e As EventArgs) Handles btnDeselectAll.Click
        ' Deselect all series via checkboxes and sync with legend
        For i As Integer = 0 To chkListSeries.Items.Count - 1
            chkListSeries.SetItemChecked(i, False)
        Next
        SyncLegendFromSeriesList()
    End Sub

    ' === EXPORT BUTTON ===
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' The default name is a timestamp. When a session is selected, the session's name is used
        ' as the prefix, with characters that can't appear in a file name changed to underscores.
        Try
            ' === BUILD DEFAULT FILENAME ===
            Dim defaultFileName As String = "DataLog_" & DateTime.Now.ToString("yyyy-MM-dd_HH-mm-ss")

            ' Try to use session name from lstSessions if available
            Try
                ' As in the load handler, index 0 is never read as a session. Any failure while
                ' building the name is ignored and the timestamp-only name is kept.
                If lstSessions.SelectedIndex > 0 Then
                    Dim selectedSession As SessionListItem = TryCast(lstSessions.SelectedItem, SessionListItem)
                    If selectedSession IsNot Nothing Then
                        Dim sessionName As String = selectedSession.SessionName
                        ' Remove invalid filename characters
                        For Each c As Char In Path.GetInvalidFileNameChars()
                            ' A session name such as "Run 1/2" becomes "Run 1_2", because '/' is
                            ' one of the invalid characters.
                            sessionName = sessionName.Replace(c, "_"c)
                        Next
                        defaultFileName = sessionName & "_" & DateTime.Now.ToString("yyyy-MM-dd_HH-mm-ss")
                    End If
                End If
            Catch
                ' Fall back to default filename
            End Try

            Using saveDialog As New SaveFileDialog() With {
                .Filter = "CSV Files (*.csv)|*.csv",
                .FileName = defaultFileName & ".csv"
            }
                If saveDialog.ShowDialog() = DialogResult.OK Then
                    If chkListSeries.CheckedItems.Count = 0 Then
                        MessageBox.Show("Please select at least one parameter.", "No Parameters",
                                      MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return
                    End If
                    Me.Cursor = Cursors.WaitCursor
                    ' The cursor is restored on success here and on failure in the Catch below.
                    ' Nothing is written if the dialog is cancelled.
                    ExportToCustomCSV(saveDialog.FileName)
                    Me.Cursor = Cursors.Default
                    MessageBox.Show("Data exported successfully in data log format!" & vbCrLf &
                                   "This file can be re-imported using the Import CSV button.",
                                   "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Export error: " & ex.Message, "Error",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The export uses the items checked now, not necessarily those that were loaded. A loaded
    ''' series that has since been unchecked is left out, and a checked series with no loaded data
    ''' gets an empty column.
    ''' </summary>
    Private Sub ExportToCustomCSV(filePath As String)
        If currentData Is Nothing OrElse currentData.Count = 0 Then Exit Sub

        ' Get checked series from the checkbox list
        Dim checkedSeries As New List(Of String)
        For i As Integer = 0 To chkListSeries.Items.Count - 1
            If chkListSeries.GetItemChecked(i) Then
                checkedSeries.Add(chkListSeries.Items(i).ToString())
            End If
        Next

        If checkedSeries.Count = 0 Then Exit Sub

        ' Build header: Date, Time, [parameters...], Event Notes
        Dim headerParts As New List(Of String)
        For Each paramName In checkedSeries
            ' Mark digital signals with asterisk (*) for easy identification
            Dim displayName As String
            ' The digital check comes first, so a digital parameter gets the asterisk and never
            ' its unit, even when a unit is known.
            If digitalParameters.Contains(paramName) Then
                displayName = $"* {paramName}"
            ElseIf parameterUnits.ContainsKey(paramName) Then
                displayName = $"{paramName} ({parameterUnits(paramName)})"
            Else
                displayName = paramName
            End If
            headerParts.Add(displayName)
        Next
        ' padding holds one comma per date, time and parameter column, which is exactly the number
        ' of separators before the notes column. With 3 parameters that is 5 commas, so footer
        ' text written after padding lands in the sixth column, "* Data Log Notes".
        Dim columnCount As Integer = 2 + headerParts.Count
        Dim padding As String = New String(","c, columnCount)

        ' Collect all unique timestamps across all parameters
        Dim allTimestamps As New SortedSet(Of DateTime)
        ' The SortedSet merges every series' timestamps into one ascending list with no
        ' duplicates. Each member becomes one CSV row.
        For Each paramName In checkedSeries
            If currentData.ContainsKey(paramName) Then
                For Each dataPoint In currentData(paramName)
                    allTimestamps.Add(dataPoint.Timestamp)
                Next
            End If
        Next

        ' Build parameter value lookup by timestamp for each parameter
        Dim paramValues As New Dictionary(Of String, Dictionary(Of DateTime, HistoricalDataPoint))
        For Each paramName In checkedSeries
            Dim valuesByTime As New Dictionary(Of DateTime, HistoricalDataPoint)
            If currentData.ContainsKey(paramName) Then
                For Each dataPoint In currentData(paramName)
                    ' If a series has two points with the same timestamp, only the first one is
                    ' exported.
                    If Not valuesByTime.ContainsKey(dataPoint.Timestamp) Then
                        valuesByTime(dataPoint.Timestamp) = dataPoint
                    End If
                Next
            End If
            paramValues(paramName) = valuesByTime
        Next

        ' Load Event Notes from the database for the selected session
        Dim eventNotes As New Dictionary(Of DateTime, String)
        ' Notes are loaded only when lstSessions holds a selected SessionListItem. Any error
        ' leaves the dictionary empty and the export continues with blank note cells.
        Try
            If Not String.IsNullOrEmpty(_connectionString) Then
                Dim selectedSessionId As Integer? = Nothing
                If lstSessions.SelectedIndex > 0 Then
                    Dim selectedSession As SessionListItem = TryCast(lstSessions.SelectedItem, SessionListItem)
                    If selectedSession IsNot Nothing Then
                        selectedSessionId = selectedSession.SessionId
                    End If
                End If
                If selectedSessionId.HasValue Then
                    LoadEventNotesForExport(selectedSessionId.Value, allTimestamps.Min, allTimestamps.Max, eventNotes)
                End If
            End If
        Catch
            ' If event note loading fails, continue without notes
        End Try

        ' Overwrites any existing file. Encoding.UTF8 writes a byte order mark at the start.
        Using writer As New StreamWriter(filePath, False, System.Text.Encoding.UTF8)
            ' Write header with Event Notes column
            writer.Write("Date,Time")
            For Each paramName In headerParts
                writer.Write($",{paramName}")
            Next
            writer.WriteLine(",* Data Log Notes")

            ' Write data rows - one row per timestamp
            For Each timestamp In allTimestamps
                ' The date is written as month, day and four-digit year with no separators. The
                ' time is written on a 24-hour clock in its own column.
                writer.Write(timestamp.ToString("MMddyyyy"))
                writer.Write($",{timestamp.ToString("HH:mm:ss")}")

                For Each paramName In checkedSeries
                    Dim dataPoint As HistoricalDataPoint = Nothing
                    If paramValues(paramName).TryGetValue(timestamp, dataPoint) Then
                        If dataPoint.IsDigital Then
                            ' Digital values are thresholded: 49.9 becomes 0 and 50 becomes 100.
                            Dim digitalValue As String = If(dataPoint.Value >= 50, "100", "0")
                            writer.Write($",{digitalValue}")
                        Else
                            ' Analog values are rounded to three places, so 12.34567 is written as
                            ' 12.346.
                            writer.Write($",{Math.Round(dataPoint.Value, 3).ToString(System.Globalization.CultureInfo.InvariantCulture)}")
                        End If
                    Else
                        ' A series with no point at this timestamp gets an empty cell, which keeps
                        ' every later column aligned with the header.
                        writer.Write(",")
                    End If
                Next

                ' Append event note if one exists at this timestamp (replace commas with spaces for CSV safety)
                If eventNotes.ContainsKey(timestamp) Then
                    ' A note is written only when its timestamp exactly equals a row's timestamp.
                    ' Notes that fall between data rows do not appear.
                    writer.Write($",{eventNotes(timestamp).Replace(",", " ")}")
                Else
                    writer.Write(",")
                End If

                writer.WriteLine()
            Next

            ' The footer follows the last data row in the same file, so it must be written before
            ' the writer is disposed.
            WriteExportFooter(writer, padding, checkedSeries, allTimestamps)
        End Using
    End Sub

    ''' <summary>
    ''' Reads the note text for one session within the exported time span and merges it into the
    ''' caller's dictionary. Several notes at the same timestamp are joined with "; ", and blank
    ''' notes are skipped.
    ''' </summary>
    Private Sub LoadEventNotesForExport(sessionId As Integer, startDate As DateTime, endDate As DateTime, notes As Dictionary(Of DateTime, String))
        ' Load TextValue annotations from the database (both System-generated comments
        ' and Operator Event Notes where InternalName contains "Notes").
        ' Both store text in TextValue.
        Try
            Using connection As New System.Data.SQLite.SQLiteConnection(_connectionString)
                connection.Open()
                Dim query As String = "
                    SELECT t.Timestamp, t.TextValue
                    FROM TimeSeriesData t
                    INNER JOIN ParameterDefinitions pd ON t.ParameterId = pd.ParameterId
                    WHERE t.SessionId = @sessionId
                      AND t.Timestamp >= @startDate
                      AND t.Timestamp <= @endDate
                      AND t.TextValue IS NOT NULL
                      AND t.TextValue <> ''
                      AND (pd.InternalName LIKE '%Notes%' OR pd.InternalName LIKE '%Data_Log%'
                           OR t.TextValue LIKE 'Event Note:%')
                    ORDER BY t.Timestamp"
                Using command As New SQLiteCommand(query, connection)
                    command.Parameters.AddWithValue("@sessionId", sessionId)
                    ' The bounds are bound as text in the same yyyy-MM-dd HH:mm:ss form, so the
                    ' range test compares strings. It matches chronologically only when the stored
                    ' timestamps use that same layout.
                    command.Parameters.AddWithValue("@startDate", startDate.ToString("yyyy-MM-dd HH:mm:ss"))
                    command.Parameters.AddWithValue("@endDate", endDate.ToString("yyyy-MM-dd HH:mm:ss"))
                    Using reader As SQLiteDataReader = command.ExecuteReader()
                        While reader.Read()
                            Try
                                ' A row whose timestamp or text can't be read is skipped alone;
                                ' the rest of the reader is still processed.
                                Dim timestamp As DateTime = DateTime.Parse(reader.GetString(0))
                                Dim noteText As String = reader.GetString(1)
                                If Not String.IsNullOrEmpty(noteText.Trim()) Then
                                    If notes.ContainsKey(timestamp) Then
                                        notes(timestamp) &= "; " & noteText.Trim()
                                    Else
                                        notes(timestamp) = noteText.Trim()
                                    End If
                                End If
                            Catch
                                ' Skip malformed entries
                            End Try
                        End While
                    End Using
                End Using
            End Using
        Catch
            ' If loading fails, continue without event notes
        End Try
    End Sub

    ''' <summary>
    ''' Writes the export footer: batch info, user notes, controller and profile,
    ''' step data (or parameter statistics as fallback), timers and software version.
    ''' </summary>
    Private Sub WriteExportFooter(writer As StreamWriter, padding As String,
                                   checkedSeries As List(Of String),
                                   allTimestamps As SortedSet(Of DateTime))
        ' Each footer line starts with padding so its text sits in the notes column. Lines holding
        ' only a space act as blank separators.
        writer.WriteLine($"{padding} ")
        writer.WriteLine($"{padding}Data Log Ended")
        writer.WriteLine($"{padding} ")

        ' 1. Batch Input Information - from _exportBatchInfo when it holds rows,
        '    otherwise from the database.
        writer.WriteLine($"{padding},Batch Input Information")
        ' The section label above is written after padding plus one more comma, which puts it in
        ' the same column as the batch field names WriteBatchInfo writes.
        writer.WriteLine($"{padding} ")

        Try
            'check if _exportBatchInfo has been populated.
            If _exportBatchInfo IsNot Nothing AndAlso _exportBatchInfo.Rows.Count > 0 Then
                ' Batch details supplied to the form take precedence over the database; an empty
                ' table also falls back to WriteBatchInfoFromDatabase. Any failure drops the
                ' section body but keeps the labels.
                WriteBatchInfo(writer, padding)
            Else
                WriteBatchInfoFromDatabase(writer, padding)
            End If
        Catch ex As Exception
            ' no batch info
        End Try
        ' The user notes line follows, with commas replaced by spaces.
        writer.WriteLine($"{padding} ")

        ' 2. User Notes
        writer.WriteLine($"{padding}User Notes: {_exportUserNotes.Replace(",", " ")}")

        ' 3. Controller Name and Profile
        Dim controllerName As String = ""
        ' The controller name comes first from _setupInfo.WelvimexName, then from the selected
        ' session's equipment name. If both fail or are empty, an empty name is written.
        Try
            If _setupInfo IsNot Nothing Then
                controllerName = CStr(_setupInfo.WelvimexName)
            End If
        Catch
            ' no setupinfo
        End Try
        If String.IsNullOrEmpty(controllerName) Then
            Try
                controllerName = GetSelectedSessionEquipmentName()
            Catch
                ' no info
            End Try
        End If
        writer.WriteLine($"{padding}Controller Name: {controllerName.Replace(",", " ")}")
        ' An empty profile name is written as N/A.
        writer.WriteLine($"{padding}Profile: {If(String.IsNullOrEmpty(_exportProfileName), "N/A", _exportProfileName.Replace(",", " "))}")

        ' 4. Step and Parameter averages.
        '    Check analyticsReport first; if not available, populate it
        Dim stepDataWritten As Boolean = False
        ' The report is rebuilt only when it is missing or lacks step data. An error there leaves
        ' step data unavailable and leads to the fallback below.
        If _currentAnalyticsReport Is Nothing OrElse Not _currentAnalyticsReport.HasProfileStepData Then
            'try to populate the analytics report... if error, then no parameter average section will be added.
            Try
                EnsureAnalyticsReportForExport()
            Catch
                ' No step/param data available
            End Try
        End If

        Try
            ' the parameter average section happens here
            If _currentAnalyticsReport IsNot Nothing AndAlso _currentAnalyticsReport.HasProfileStepData AndAlso
               _currentAnalyticsReport.StepReports IsNot Nothing AndAlso _currentAnalyticsReport.StepReports.Count > 0 Then
                ' Step data is written only when the report has step data and at least one step
                ' report. stepDataWritten stays False if writing throws.
                WriteStepDataFromAnalytics(writer, padding)
                stepDataWritten = True
            End If
        Catch
            ' no data
        End Try

        ' if no step data was written, fall back to statistics from the exported data.
        If Not stepDataWritten Then
            ' Calculate averages from exported data as fallback
            Try
                ' Parameter statistics for the checked series are written only when no step data
                ' was written, so the footer never holds both sections.
                WriteParameterStatistics(writer, padding, checkedSeries)
            Catch
                ' Parameter Average data section not written
            End Try
        End If

        writer.WriteLine($"{padding} ")

        ' Timers
        Try
            ' A failure while writing timers omits that section, and the footer still ends with
            ' the version and end marker.
            WriteCompletedTimers(writer, padding)
        Catch
            ' no timers
        End Try

        ' Software version (last)
        writer.WriteLine($"{padding}ProcessView Software Version: {_exportSoftwareVersion.Replace(",", " ")}")
        writer.WriteLine($"{padding} ")
        ' The end marker is always the last line, written after padding like the rest of the
        ' footer.
        writer.WriteLine($"{padding}End of Datalog File")
    End Sub

    ''' <summary>
    ''' Each row of _exportBatchInfo becomes one footer line. Its columns are read in groups of
    ''' four: name, value, a "True" flag, and a fourth column that is not read. With 8 columns,
    ''' groups start at 0 and 4. A row holding "Lot", "A12", "True" in its first group writes
    ''' ",Lot,A12" after padding.
    ''' </summary>
    Private Sub WriteBatchInfo(writer As StreamWriter, padding As String)
        ' Columns come in groups of 4 per field: (fieldName, value, isEnabled, ...).
        ' A field is written when its isEnabled column is "True" and its value is not empty.
        Try
            For Each row As DataRow In _exportBatchInfo.Select()

                ' DBNull values are coerced to blank strings
                For Each column As DataColumn In _exportBatchInfo.Columns
                    ' DBNull cells are replaced with empty strings in the table itself, so the
                    ' caller's DataTable keeps those blanks after the export.
                    If row.IsNull(column) Then row(column) = String.Empty
                Next

            Next
            ' Iterate through all rows in the DataTable
            For i As Integer = 0 To _exportBatchInfo.Rows.Count - 1
                Dim line As String = ""

                ' A group counts only if its flag column exists, its flag text is exactly "True",
                ' and its value is not empty. A trailing group shorter than three columns is
                ' skipped.
                For j As Integer = 0 To _exportBatchInfo.Columns.Count - 1 Step 4
                    ' Write the name/value pair when its flag column is "True"
                    If j + 2 < _exportBatchInfo.Columns.Count AndAlso
                       _exportBatchInfo.Rows(i)(j + 2).ToString() = "True" AndAlso
                       Not String.IsNullOrEmpty(_exportBatchInfo.Rows(i)(j + 1).ToString()) Then

                        ' Commas in names and values become spaces, so each pair fills exactly two
                        ' CSV cells.
                        line &= "," & _exportBatchInfo.Rows(i)(j).ToString().Replace(",", " ") & "," & _exportBatchInfo.Rows(i)(j + 1).ToString().Replace(",", " ")

                    End If
                Next
                ' Always write the first row, even when it is empty
                If (Not String.IsNullOrEmpty(line) OrElse i = 0) Then
                    ' Empty lines are dropped except for the first row. The section therefore
                    ' always contains at least one line, even if no field is enabled.
                    writer.WriteLine($"{padding}{line}")
                End If
            Next
        Catch
            ' no data
        End Try

    End Sub


End Class
