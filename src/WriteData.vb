Imports System.IO

''' <summary>
''' Shared writers that append rows to a main CSV log and an optional backup copy. CreateCSVfile
''' also mirrors each row into an in-memory DataTable.
''' </summary>
Public Class WriteData
    ''' <summary>
    ''' Creates or appends to CSV file with data and optionally adds summary rows.
    ''' </summary>
    ''' <param name="backupPath">Path to backup CSV file</param>
    ''' <param name="dataLogPath">Path to main CSV file</param>
    ''' <param name="headerStr">Header with Date,Time</param>
    ''' <param name="dataStr">Data row (IsSummary as last field)</param>
    ''' <param name="dataLogSettingsTemp">Logging settings</param>
    ''' <param name="dt">DataTable to update with new data row</param>
    ''' <param name="viewData">ViewData form for UI updates</param>
    ''' <param name="updateDGV">Not used here: each caller refreshes the DataGridView itself after the write</param>
    ''' <param name="addToDataTable">Whether to add the data row to the DataTable</param>
    ''' <param name="summaryData">Optional: Summary rows to write (one or more) after the main data row</param>
    Public Shared Sub CreateCSVfile(ByVal backupPath As String, ByVal dataLogPath As String,
                            ByVal headerStr As String, ByVal dataStr As String,
                            ByVal dataLogSettingsTemp As DataLogSettings,
                            ByVal dt As DataTable, ByVal viewData As ViewData,
                            Optional ByVal updateDGV As Boolean = True,
                            Optional ByVal addToDataTable As Boolean = True,
                            Optional ByVal summaryData As DataTable = Nothing)

        ' GetDirectoryName gives "" for a bare file name and Nothing for a null path. VB
        ' treats Nothing as equal to "", so both skip the main file, and with it the DataTable
        ' update.
        Dim mainFolder = System.IO.Path.GetDirectoryName(dataLogPath)
        Dim backupFolder = System.IO.Path.GetDirectoryName(backupPath)
        Dim summaryWritten As Boolean = False

        ' One Try covers everything. An exception in the main-file or DataTable step, such as
        ' a date parse failure, also skips the backup write; its message is shown.
        Try
            ' MAIN FILE
            If mainFolder <> "" Then
                ' Check if the file exists, if not create it.

                If Not File.Exists(dataLogPath) Then
                    ' The header's last field names the trailing IsSummary field. It is
                    ' dropped so the file's columns match the data rows, which are cut the
                    ' same way.
                    Dim mainLines = headerStr.Split(",")
                    Dim mainHeaderStr = String.Join(",", mainLines.Take(mainLines.Length - 1))  ' Remove last field
                    Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(dataLogPath, False)
                        sw.WriteLine(mainHeaderStr)
                        ' Write DataTable schema header in summary rows
                        If summaryData IsNot Nothing Then
                            ' Written only when the file is created and summaryData is given
                            ' on that first call. Its order must match summaryData's columns,
                            ' because summary rows are written by position from ItemArray.
                            Dim summaryHeader = "StepNumber,StepType,DataPoints,MaxPVError,MinPVError,AvgPVError,StdDevError,HighTol1,LowTol1,MaxPVOuter,MinPVOuter,MaxPVInner,MinPVInner,MaxPVError2,MinPVError2,AvgPVError2,StdDevError2,HighTol2,LowTol2,MaxPVOuter2,MinPVOuter2,MaxPVInner2,MinPVInner2,StartTime,EndTime,PVStdDev,PVStdDev2,TargetSP,TargetSP2,PVAvg,PVAvg2"
                            sw.WriteLine(summaryHeader)
                        End If
                    End Using
                    ' Files are protected from deletion only when the permission box is set
                    ' and a log interval is configured.
                    If dataLogSettingsTemp.PermissionCkBx AndAlso Not String.IsNullOrEmpty(dataLogSettingsTemp.LogIntervalValue) Then
                        Utility.Permission.PreventDelete(dataLogPath)
                    End If
                End If

                ' Prepare data string without last field
                Dim dataLines = dataStr.Split(",")
                ' Drops the trailing IsSummary field, so "A,B,1" is written as "A,B". A
                ' single-field string has no such field to drop and is written unchanged.
                Dim dataStrMain As String

                If dataLines.Length > 1 Then
                    dataStrMain = String.Join(",", dataLines.Take(dataLines.Length - 1))  ' Remove last field
                Else
                    dataStrMain = dataStr  ' Edge case: If there's only one field, do not modify
                End If

                ' Append data to the main file
                Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(dataLogPath, True)
                    sw.WriteLine(dataStrMain)
                    'Write Summary rows after data
                    If summaryData IsNot Nothing AndAlso summaryData.Rows.Count > 0 Then
                        For Each summaryRow As DataRow In summaryData.Rows
                            ' Commas inside values become spaces so they cannot shift columns.
                            ' DBNull writes as an empty field.
                            Dim summaryStr = String.Join(",", summaryRow.ItemArray.Select(Function(x) x.ToString().Replace(",", " ")))
                            sw.WriteLine(summaryStr)
                        Next
                        ' Marks the caller's table to be emptied in place at the end, after the
                        ' backup write, so the same rows are not appended on a later call.
                        summaryWritten = True
                    End If
                End Using

                'Add new row to DataTable
                If addToDataTable Then
                    ' First add column if not exists
                    If Not dt.Columns.Contains("IsSummary") Then
                        ' Added the first time it is needed, as an Integer column at the end
                        ' of the schema.
                        dt.Columns.Add("IsSummary", GetType(Integer))
                    End If
                    ' Build row manually (removes the last field - IsSummary)
                    Dim dataFields = dataStr.Split(",")

                    ' Extract IsSummary from last field before removing it
                    Dim isSummaryStr As String = dataFields(dataFields.Length - 1)
                    ' The trailing field of dataStr marks summary rows. Text that does not
                    ' parse as an integer counts as 0, an ordinary data row.
                    Dim isSummaryValue As Integer

                    If Integer.TryParse(isSummaryStr, isSummaryValue) = False Then
                        isSummaryValue = 0
                    End If

                    ' Only reformat the date if DateAndTime is numeric and at least 6 characters long
                    If dataFields.Length > 0 AndAlso IsNumeric(dataFields(0)) AndAlso dataFields(0).Length >= 6 Then
                        ' Parse date using user's DateFormat (from timer data CSV)
                        ' Remove separators dynamically to get the compact date format
                        Dim dateFormatForParsing As String = dataLogSettingsTemp.DateFormat.Replace("/", "")
                        ' The guard above needs a numeric first field of at least six
                        ' characters. DateFormat with slashes removed is the parse pattern;
                        ' with slashes turned into dashes it is the output. So yyyy/MM/dd
                        ' reads yyyyMMdd and writes yyyy-MM-dd. A mismatch makes ParseExact
                        ' throw into the outer Catch.
                        Dim sqlDateFormat As String = dataLogSettingsTemp.DateFormat.Replace("/", "-")  ' yyyy-MM-dd
                        Dim parsedDate As DateTime = DateTime.ParseExact(dataFields(0), dateFormatForParsing, System.Globalization.CultureInfo.InvariantCulture)
                        dataFields(0) = parsedDate.ToString(sqlDateFormat)
                    End If

                    ' Compare with headerStr's first field to exclude header rows
                    If Not String.Equals(dataFields(0), headerStr.Split(",")(0), StringComparison.OrdinalIgnoreCase) Then
                        ' Reached only when the first field differs, ignoring case, from the
                        ' header's first field. A header line passed as data is therefore
                        ' never added as a row.
                        Dim newRowValues As String()
                        Dim colCount As Integer = dt.Columns.Count

                        ' Make sure array has exactly colCount elements
                        If dataFields.Length > colCount Then
                            ' Extra trailing fields are cut off. isSummaryValue was already
                            ' read, so losing the last field here does not change it.
                            ReDim Preserve dataFields(colCount - 1)
                        ElseIf dataFields.Length < colCount Then
                            ' Padding example: with 5 columns and fields {D, T, 1.5, 0}, the
                            ' array grows to 5. The loop clears index 3, and index 4 gets "0",
                            ' which puts the IsSummary text in the last slot.
                            Dim originalLength As Integer = dataFields.Length
                            ReDim Preserve dataFields(colCount - 1)
                            For i As Integer = originalLength - 1 To colCount - 2
                                dataFields(i) = ""
                            Next
                            dataFields(colCount - 1) = isSummaryStr
                        End If

                        ' The copy below fills columns 0 to colCount-2 only. This relies on
                        ' IsSummary being the last column, which it is when added above.
                        newRowValues = dataFields

                        ' Add row
                        Dim newRow As DataRow = dt.NewRow()
                        ' Copy fields example columns alignment: Date, Time
                        ' Last field (IsSummary) handled by DataTable column schema
                        For i As Integer = 0 To Math.Min(newRowValues.Length - 2, colCount - 2)
                            ' The DataTable converts each string to the column's type. A value
                            ' that cannot convert throws into the outer Catch and the row is
                            ' not added.
                            newRow(i) = newRowValues(i)
                        Next

                        'set IsSummary value
                        newRow("IsSummary") = isSummaryValue

                        dt.Rows.Add(newRow)
                    End If
                End If
            End If

            ' BACKUP FILE
            If backupFolder <> "" AndAlso
        dataLogSettingsTemp.BackUpCkBx AndAlso Not String.IsNullOrEmpty(dataLogSettingsTemp.LogIntervalValue) Then
                Dim backupName As String = System.IO.Path.GetFileName(backupPath)
                ' "None" or an empty path means no backup. The enclosing condition has already
                ' required BackUpCkBx and a log interval.
                If backupPath <> "None" AndAlso backupPath <> "" Then
                    If Not File.Exists(backupPath) Then
                        ' The header is cut the same way as the main file's, so backup rows
                        ' line up with it.
                        Using sw2 As StreamWriter = File.CreateText(backupPath)
                            Dim backupLines = headerStr.Split(",")
                            Dim backupHeaderStr = String.Join(",", backupLines.Take(backupLines.Length - 1))  ' Remove last field
                            sw2.WriteLine(backupHeaderStr)
                        End Using
                        ' Only the permission box is checked here, because the log interval
                        ' was already required to reach this block.
                        If dataLogSettingsTemp.PermissionCkBx Then
                            Utility.Permission.PreventDelete(backupPath)
                        End If
                    End If

                    ' Prepare data string without last field for backup file
                    Dim backupDataLines = dataStr.Split(",")
                    Dim backupDataStr As String

                    ' The same trailing-field removal as for the main file, so both files get
                    ' identical data rows.
                    If backupDataLines.Length > 1 Then
                        backupDataStr = String.Join(",", backupDataLines.Take(backupDataLines.Length - 1))  ' Remove last field
                    Else
                        backupDataStr = dataStr  ' Edge case: If there's only one field, do not modify
                    End If

                    ' Appends the row, then the summary rows the main file got, in the same
                    ' comma-safe format as the main file.
                    Using sw2 As StreamWriter = File.AppendText(backupPath)
                        sw2.WriteLine(backupDataStr)
                        'Write Summary rows after data
                        If summaryData IsNot Nothing AndAlso summaryData.Rows.Count > 0 Then
                            For Each summaryRow As DataRow In summaryData.Rows
                                Dim summaryStr = String.Join(",", summaryRow.ItemArray.Select(Function(x) x.ToString().Replace(",", " ")))
                                sw2.WriteLine(summaryStr)
                            Next
                        End If
                    End Using
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & " WriteData Error")
        Finally
            If summaryWritten Then summaryData.Rows.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Updates the DataGridView with current data and optional sorting by date/time.
    ''' Data rows are sorted descending by Date and Time, summary rows ascending by IsSummary.
    ''' </summary>
    Private Shared Sub UpdateDataGridView(ByVal viewData As ViewData, ByVal dataTable As DataTable)
        ' Rebinds the grid from scratch. Layout is suspended until the end, and any exception
        ' is swallowed, leaving the grid as far as it got.
        Try
            Dim dgv = viewData.DataViewerDGV

            ' Suspend layout updates to prevent constraint validation errors when row is removed mid-processing
            ' This prevents "out of range" errors in DataGridView.CellParsing and related validation
            dgv.SuspendLayout()

            ' Clearing the columns and the source makes the grid regenerate columns from
            ' whichever table is bound below.
            dgv.Columns.Clear()
            dgv.DataSource = Nothing

            ' First add column if not exists
            If Not dataTable.Columns.Contains("IsSummary") Then
                dataTable.Columns.Add("IsSummary", GetType(Integer))
            End If

            'set all NULL to 0
            For Each row As DataRow In dataTable.Rows
                ' Filling nulls with 0 changes the caller's table, so every row is either a
                ' data row (0) or a summary row (>0) for the filters below.
                If row.IsNull("IsSummary") Then
                    row("IsSummary") = 0
                End If
            Next

            ' Create a DataTable to use as data source
            Dim sourceTable As New DataTable()
            ' Clone copies only the schema, so sourceTable starts empty with matching columns.
            sourceTable = dataTable.Clone()

            ' Sorting needs the box checked and both Date and Time columns present. The order
            ' follows each column's type, so string columns sort as text.
            If viewData.SortDataCkBx.Checked AndAlso dataTable.Columns.Contains("Date") AndAlso dataTable.Columns.Contains("Time") Then
                ' Sort descending by Date+Time (date, time)
                Dim currentData = dataTable.Select("IsSummary = 0 OR IsSummary IS NULL", "[Date] DESC, [Time] DESC")
                For Each row As DataRow In currentData
                    ' ItemArray copies values, so the sorted table is separate from dataTable,
                    ' and grid edits there do not reach it.
                    sourceTable.Rows.Add(row.ItemArray)
                Next
                ' Summary rows: sort ASC by IsSummary to ensure correct order
                Dim summaryRows = dataTable.Select("IsSummary > 0", "IsSummary ASC")
                ' Summary rows always follow every data row, in increasing IsSummary order.
                For Each row As DataRow In summaryRows
                    sourceTable.Rows.Add(row.ItemArray)
                Next
                ' Only the unsorted branch binds dataTable itself, so only there do the grid
                ' and the table share rows.
                dgv.DataSource = sourceTable
            Else
                ' Just show the DataTable as is
                dgv.DataSource = dataTable
            End If

            ' Remove the 'IsSummary' column from view
            If dgv.Columns.Contains("IsSummary") Then
                ' Only the grid column is removed. The IsSummary data stays in the bound
                ' table.
                dgv.Columns.Remove("IsSummary")
            End If

            If dgv.Columns.Contains("DataPoints") Then
                dgv.Columns("DataPoints").HeaderText = "N Data Points"
            End If

            ' Sizes columns to fit every cell, so the cost grows with the row count.
            dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

            ' Resume layout updates now that all data is processed
            ' This will trigger any pending layout calculations safely with valid data
            dgv.ResumeLayout()
            dgv.PerformLayout()

            ' Optional: Force synchronous update for UI
            dgv.Refresh()

            dgv = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the header and data strings exactly as given, with no field removal and no
    ''' DataTable update. Each step has its own Try, so a failed create still tries the append.
    ''' A failed main write still leads on to the backup.
    ''' </summary>
    Public Shared Sub CreateAuditfile(ByVal BackupPath As String, ByVal _DataLogPath As String,
                                      ByVal _HeaderStr As String, ByVal _DataStr As String,
                                      ByVal DataLogSettingsTemp As DataLogSettings)

        ' Nothing or "" from GetDirectoryName skips the main file, as in CreateCSVfile.
        Dim mainFolder = System.IO.Path.GetDirectoryName(_DataLogPath)
        Dim backupFolder = System.IO.Path.GetDirectoryName(BackupPath)

        Try
            ' MAIN FILE
            If mainFolder <> "" Then
                ' Check if the file exists, if not create it.
                If Not File.Exists(_DataLogPath) Then
                    Try
                        ' The full header is written, including any last field that
                        ' CreateCSVfile would drop.
                        Using sw As StreamWriter = File.CreateText(_DataLogPath)
                            sw.Write(_HeaderStr)
                            sw.Write(Environment.NewLine)
                            sw.Close()
                        End Using
                        ' And evaluates both sides. A Nothing LogIntervalValue still compares
                        ' as not different from "", so no protection is applied.
                        If DataLogSettingsTemp.PermissionCkBx = True And DataLogSettingsTemp.LogIntervalValue <> "" Then
                            Utility.Permission.PreventDelete(_DataLogPath)
                        End If
                    Catch ex As Exception
                    End Try
                End If

                Try
                    ' AppendText creates the file if the create step above failed, so the data
                    ' line can be written without a header.
                    Using sw As StreamWriter = File.AppendText(_DataLogPath)
                        sw.Write(_DataStr)
                        sw.Write(Environment.NewLine)
                        sw.Close()
                    End Using
                Catch ex As Exception
                End Try
            End If

            ' BACKUP FILE
            If backupFolder <> "" AndAlso
       (DataLogSettingsTemp.BackUpCkBx = True And DataLogSettingsTemp.LogIntervalValue <> "") Then
                Dim backupName As String = System.IO.Path.GetFileName(BackupPath)
                ' The "None" or empty-path rule matches CreateCSVfile's backup branch.
                If BackupPath <> "None" And BackupPath <> "" Then
                    Try
                        If Not File.Exists(BackupPath) Then
                            Try
                                Using sw2 As StreamWriter = File.CreateText(BackupPath)
                                    sw2.Write(_HeaderStr)
                                    sw2.Write(Environment.NewLine)
                                    sw2.Close()
                                End Using
                                ' Only the permission box is checked, because the log interval
                                ' was already required above.
                                If DataLogSettingsTemp.PermissionCkBx = True Then
                                    Utility.Permission.PreventDelete(BackupPath)
                                End If
                            Catch ex As Exception
                            End Try
                        End If

                        Try
                            Using sw2 As StreamWriter = File.AppendText(BackupPath)
                                sw2.Write(_DataStr)
                                sw2.Write(Environment.NewLine)
                                sw2.Close()
                            End Using
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
