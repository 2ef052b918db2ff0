Imports System.IO
Imports System.Text
Imports System.Windows.Forms

''' <summary>
''' Shared helpers that append the closing block to a log CSV and rebind the data grid.
''' </summary>
Public Class AppendData
    ''' <summary>
    ''' Shared guard that stops UpdateDataGridView from re-entering while it is still rebinding, for
    ''' example from events raised by setting DataSource. Its Finally resets it on every exit path.
    ''' </summary>
    Shared _isUpdatingGrid As Boolean = False
    ''' <summary>
    ''' Finishes a data log in a fixed order. It collects completed timer messages from the existing
    ''' CSV, appends the end block, then swaps the Start and End buttons. Any exception ends the
    ''' method at the outer Catch, so the buttons change only when the whole block was written.
    ''' </summary>
    Public Shared Sub Write(controlMain As Main1,
                            setupInfoTemp As SetupInfo,
                            viewData As ViewData,
                            dataLogSetup As DataLogSetup,
                             dataLogSettingsTemp As DataLogSettings)
        Try
            ' With no folder configured, nothing is read, written or toggled.
            If String.IsNullOrEmpty(dataLogSettingsTemp.DataFileFolderPath) Then Exit Sub
            If controlMain Is Nothing Then Exit Sub

            ' -------------------------------------------------------------
            ' BUILD FULL FILE PATH consistently for reading and writing
            ' -------------------------------------------------------------
            Dim fileName As String = Path.GetFileName(controlMain.DataLogFile)
            ' The directory part of DataLogFile is dropped and replaced with FolderPath, so the
            ' file is always read from and appended to inside FolderPath.
            Dim fullFilePath As String = Path.Combine(controlMain.FolderPath, fileName)

            ' Store these back into controlMain so the rest of the app can use them
            controlMain.FullPath = fullFilePath
            controlMain.FileName2 = fileName

            ' -------------------------------------------------------------
            ' Set formatting for data log entry
            ' -------------------------------------------------------------
            Dim Spcr As String = ""

            ' Find the column index for "Data_Log_Notes" - note that user notes are everything between batch input
            ' information up until Data_Log_Notes so we need to find the index of Data_Log_Notes
            ' and remove all columns up to that point to get a count until the user notes
            Dim dataLogNotesIndex As Integer = -1
            ' The notes column is found by a case-insensitive name match, and the first match
            ' wins.
            For i As Integer = 0 To controlMain.StoreDataTable.Columns.Count - 1
                If String.Equals(controlMain.StoreDataTable.Columns(i).ColumnName, "Data_Log_Notes", StringComparison.OrdinalIgnoreCase) Then
                    dataLogNotesIndex = i
                    Exit For
                End If
            Next
            ' With no Data_Log_Notes column, the last column is used instead.
            If dataLogNotesIndex = -1 Then dataLogNotesIndex = controlMain.StoreDataTable.Columns.Count - 1
            ' Spcr holds one comma per column before the notes column, so every end-block line
            ' starts in that column. For example, with Data_Log_Notes at index 3, Spcr is ",,,"
            ' and the text lands in the fourth CSV cell.
            For i As Integer = 0 To dataLogNotesIndex - 1
                Spcr += ","
            Next

            ' Read the current csv to collect completed timer messages, then append the end of log data
            Dim DataLogTimerCompleteMessages As New List(Of String)
            ' Reading finishes and the reader is closed before the append writer opens the same
            ' path. A missing or unreadable file just leaves the message list empty.
            Try
                If File.Exists(controlMain.FullPath) Then
                    Using tmp As New StreamReader(controlMain.FullPath, Encoding.UTF8)
                        ' Skip the header, then look for timer completed messages in the notes column
                        tmp.ReadLine() ' header
                        ' Each data row is split with ParseCsvLine so quoted commas do not shift
                        ' the notes column. Rows too short to reach that column are skipped.
                        While Not tmp.EndOfStream
                            Dim line As String = tmp.ReadLine()
                            If String.IsNullOrEmpty(line) Then Continue While

                            Dim cols As String() = ParseCsvLine(line)
                            If cols.Length <= dataLogNotesIndex Then Continue While

                            Dim cell As String = cols(dataLogNotesIndex).Trim()
                            ' Only cells mentioning "Timer Completed:" are considered. Messages
                            ' keep file order and are not de-duplicated.
                            If Not cell.Contains("Timer Completed:") Then Continue While

                            ' For a soak timer, the text from that phrase onward is kept and any
                            ' earlier text in the cell is dropped. A plain timer message is kept
                            ' only if the cell starts with it, and other cells containing the
                            ' phrase are ignored.
                            If cell.Contains("Soak Timer Completed:") Then
                                Dim idx = cell.IndexOf("Soak Timer Completed:")
                                Dim timerText = cell.Substring(idx)
                                DataLogTimerCompleteMessages.Add(timerText)
                            ElseIf cell.StartsWith("Timer Completed:") Then
                                DataLogTimerCompleteMessages.Add(cell)
                            End If
                        End While
                    End Using
                End If
            Catch ex As Exception
            End Try
            ' The file is opened in append mode (True), so existing rows stay and the file is
            ' created if it does not exist.
            Using tmp As New StreamWriter(controlMain.FullPath, True, Encoding.UTF8)
                'End of tmp file
                tmp.WriteLine(Spcr & " ")
                tmp.WriteLine(Spcr & "Data Log Ended")
                tmp.WriteLine(Spcr & " ")
                'Get input information from batch input
                tmp.WriteLine(Spcr & ",Batch Input Information")
                tmp.WriteLine(Spcr & " ")
                ' An exception in the batch section skips only the rest of the batch lines. The
                ' notes, summary and footer below are still written.
                Try
                    'Re-write user notes to the data file so that any changes in the field appear in the data file
                    For Each row2 As DataRow In controlMain.BatchInfo.Select() ' Loop through all rows in the DataTable
                        ' Loop through all columns in each row
                        For Each col As DataColumn In controlMain.BatchInfo.Columns
                            ' The nulls are replaced in controlMain.BatchInfo itself, so the
                            ' shared table is changed, not just this output.
                            If row2.IsNull(col) Then
                                row2(col) = String.Empty ' Replace DBNull with empty string
                            End If
                        Next
                    Next
                    Dim sRow As String = ""
                    Dim cntr As Integer = 0
                    For i As Integer = 0 To controlMain.BatchInfo.Rows.Count - 1
                        ' Batch columns are read in groups of four: label at j, text at j+1,
                        ' checkbox flag at j+2. A group whose flag column is missing is skipped.
                        ' For example, with 8 columns, groups start at 0 and 4, and each checked
                        ' group with text adds ",label,text".
                        For j = 0 To controlMain.BatchInfo.Columns.Count - 1 Step 4
                            ' Check if the second checkbox is "True" and there is text in the first text field which is col3 of batchInfo
                            If j + 2 < controlMain.BatchInfo.Columns.Count AndAlso
                            controlMain.BatchInfo.Rows(i)(j + 2).ToString() = "True" AndAlso
                            Not String.IsNullOrEmpty(controlMain.BatchInfo.Rows(i)(j + 1).ToString()) Then
                                ' Append text from column 0 and the first text field
                                sRow += "," & controlMain.BatchInfo.Rows(i)(j).ToString.Replace(",", " ") & "," & controlMain.BatchInfo.Rows(i)(j + 1).ToString.Replace(",", " ")
                            End If
                        Next
                        ' The first batch row is always written, even when nothing in it
                        ' qualifies. Later rows are written only when they produced text.
                        If Not String.IsNullOrEmpty(sRow) OrElse i = 0 Then
                            tmp.WriteLine(Spcr & sRow)
                            cntr += 1
                        End If
                        sRow = ""
                    Next
                Catch ex As Exception
                End Try
                tmp.WriteLine(Spcr & " ")
                ' Commas are turned into spaces in every free-text value so each one stays in a
                ' single CSV cell.
                tmp.WriteLine(Spcr & "User Notes: " & controlMain.UserNotes.Replace(",", " "))
                tmp.WriteLine(Spcr & "Controller Name: " & setupInfoTemp.WelvimexName.Replace(",", " "))
                ' With no profile selected, the null-conditional yields Nothing and "N/A" is
                ' written.
                tmp.WriteLine(Spcr & "Profile: " & If(controlMain.ProfileCmBx.SelectedItem?.ToString().Replace(",", " "), "N/A"))
                '********** ADD SUMMARY DATA TO DATA FILE **********
                If dataLogSettingsTemp.TolEventCmBx <> 0 Then
                    ' ------------------ add summary of step data in along with the pass/fail ---------------
                    If controlMain.SummaryStepData.Rows.Count > 0 Then
                        ' Three spacer lines separate the summary from the batch block.
                        For i As Integer = 1 To 3
                            tmp.WriteLine(Spcr & " ")
                        Next


                        ' A Nothing PV1Title falls back to "Product Temp". An empty title is used
                        ' as it is.
                        tmp.WriteLine(Spcr & If(controlMain.PV1Title, "Product Temp").Replace(",", " ") & " Step Data")
                        For Each line As String In {"SP = Product Temp Setpoint", "PV = Product Temp Process Value", "ERR = Product Temp PV - Product Temp CUR SP", "TOL = Tolerance (Low/High)", "Duration = Step time (minutes)", "n = number of data points", "STD = Standard Deviation"}
                            tmp.WriteLine(Spcr & line)
                        Next
                        tmp.WriteLine(Spcr & " ")

                        'Write summary step data
                        tmp.WriteLine("STEP #,STEP TYPE,SP,TOL LOW,TOL HIGH,Duration,PV MIN,MAX PV,PV AVG,PV STD,ERR MIN,ERR MAX,ERR AVG,ERR STD,n")
                        ' Step rows are written from the first column, like the header above,
                        ' without Spcr. The cells come out in SummaryStepData's column order, so
                        ' that order must match the header.
                        For i As Integer = 0 To controlMain.SummaryStepData.Rows.Count - 1
                            ' Replace any commas with a space to prevent breaking up the csv file
                            Dim OneDataRow As New List(Of String)
                            For Col3 = 0 To controlMain.SummaryStepData.Columns.Count - 1
                                OneDataRow.Add(controlMain.SummaryStepData.Rows(i)(Col3).ToString.Replace(",", " "))
                            Next
                            tmp.WriteLine(String.Join(",", OneDataRow))
                        Next

                        tmp.WriteLine(Spcr & " ")

                        ' The verdict is PASS only if every step keeps its error range inside its
                        ' tolerance band. For example, ERR MIN -0.8 with TOL LOW -1.0 passes,
                        ' while ERR MAX 1.2 with TOL HIGH 1.0 fails and ends the loop.
                        Dim AllUnitsWithinTolBand As Boolean = True
                        For Each row As DataRow In controlMain.SummaryStepData.Rows
                            If (Convert.ToDouble(row("ERR MIN")) < Convert.ToDouble(row("TOL LOW")) OrElse
                                Convert.ToDouble(row("ERR MAX")) > Convert.ToDouble(row("TOL HIGH"))) Then
                                AllUnitsWithinTolBand = False
                                Exit For
                            End If
                        Next
                        If AllUnitsWithinTolBand = True Then
                            tmp.WriteLine(Spcr & "Within Tolerance Band: PASS")
                        Else
                            tmp.WriteLine(Spcr & "Out of Tolerance Band: FAIL")
                        End If

                    End If
                End If
                ' ----------------------add any guranteed timer completed events (if there are any)-----------------
                tmp.WriteLine(Spcr & " ")
                ' The soak timer heading appears only when at least one completed message was
                ' found in the file.
                If DataLogTimerCompleteMessages.Count > 0 Then
                    tmp.WriteLine(Spcr & "Completed Gauranteed Soak Timers")
                    For Each Msg In DataLogTimerCompleteMessages
                        tmp.WriteLine(Spcr & Msg)
                    Next
                    tmp.WriteLine(Spcr & " ")
                End If
                ' The version is written before the closing marker, so "End of Datalog File" is
                ' always the last line.
                tmp.WriteLine(Spcr & "ProcessView Software Version: " & GlobalVariables.Version.Replace(",", " "))
                tmp.WriteLine(Spcr & " ")
                tmp.WriteLine(Spcr & "End of Datalog File")
            End Using

            ' These are reached only after the writer has closed without error.
            viewData.EndDataLogBtn.Enabled = False
            viewData.StartDataLogBtn.Enabled = True
        Catch ex As Exception
            MessageBox.Show("The end of the data log could not be written: " & ex.Message, "Data Log", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Splits one CSV line on commas outside double quotes. Quote characters toggle the quoted
    ''' state and are not kept. For example, a,"b,c",d gives a | b,c | d, and an empty line gives
    ''' one empty field.
    ''' </summary>
    Private Shared Function ParseCsvLine(line As String) As String()
        Dim result As New List(Of String)
        Dim current As New StringBuilder()
        Dim inQuotes As Boolean = False

        For i As Integer = 0 To line.Length - 1
            Dim ch As Char = line(i)

            If ch = """"c Then
                inQuotes = Not inQuotes
            ElseIf ch = ","c AndAlso Not inQuotes Then
                result.Add(current.ToString())
                current.Clear()
            Else
                current.Append(ch)
            End If
        Next
        ' The final field is added after the loop, so a trailing comma yields a last empty field.
        result.Add(current.ToString())
        Return result.ToArray()
    End Function

    ' Example: you call this whenever you want to refresh dataTable from a CSV or wherever
    Private Shared Sub UpdateDataGridView(viewData As ViewData, dataTable As DataTable)
        ' A call made while an update is in progress returns at once without rebinding.
        If _isUpdatingGrid Then Exit Sub
        Try
            ' The flag is set inside the Try so the outer Finally clears it even when the method
            ' exits early.
            _isUpdatingGrid = True

            ' Just a safety vs. random exceptions
            If viewData?.DataViewerDGV Is Nothing OrElse dataTable Is Nothing Then Exit Sub

            ' Rebinds the grid to the table, optionally sorted newest first, with summary rows
            ' kept at the bottom. The IsSummary helper column is hidden from display.
            With viewData.DataViewerDGV
                Dim sortedDataTable As DataTable = dataTable
                Dim isSorted As Boolean = False

                Try
                    ' 1) Temporarily suspend layout to avoid flicker
                    .SuspendLayout()

                    ' 2) Minimal approach: clear columns to avoid leftover auto-columns
                    .Columns.Clear()

                    ' 3) Detach from data source to avoid recursion
                    .DataSource = Nothing

                    ' Ensure IsSummary column exists as INT and convert all values
                    If Not dataTable.Columns.Contains("IsSummary") Then
                        ' The column is added to the caller's table, so it stays there after this
                        ' call.
                        dataTable.Columns.Add("IsSummary", GetType(Integer)) ' Add "IsSummary" column as INT
                    End If

                    ' Convert numeric values in IsSummary to integers
                    For Each row As DataRow In dataTable.Rows
                        ' Every IsSummary value is normalized to an integer. Null or unparsable
                        ' values become 0, so "2" stays 2 and "abc" becomes 0.
                        Dim isSummaryValue As Integer = 0
                        If Not row.IsNull("IsSummary") Then
                            Integer.TryParse(row("IsSummary").ToString(), isSummaryValue)
                        End If
                        row("IsSummary") = isSummaryValue ' Store as integer
                    Next

                    ' Sorting needs the checkbox plus both Date and Time columns. Otherwise the
                    ' table is bound in its existing order.
                    If viewData.SortDataCkBx.Checked AndAlso dataTable.Columns.Contains("Date") AndAlso dataTable.Columns.Contains("Time") Then
                        ' Clone copies only the schema, so the sorted rows are added as fresh
                        ' copies of their values.
                        sortedDataTable = dataTable.Clone()

                        ' Sort non-summary rows
                        Dim nonSummaryRows = dataTable.Select("IsSummary = 0 OR IsSummary IS NULL", "[Date] DESC, [Time] DESC")

                        ' Non-summary rows go first, ordered by Date and then Time, both
                        ' descending.
                        For Each row As DataRow In nonSummaryRows
                            sortedDataTable.Rows.Add(row.ItemArray)
                        Next

                        ' Sort summary rows (keeping them at the bottom)
                        Dim summaryRows = dataTable.Select("IsSummary > 0", "IsSummary ASC")
                        ' Summary rows follow in ascending IsSummary order, so they always sit
                        ' below the data rows.
                        For Each row As DataRow In summaryRows
                            sortedDataTable.Rows.Add(row.ItemArray)
                        Next

                        ' Bind the sorted data table
                        Try
                            .DataSource = sortedDataTable
                            ' Marks that the sorted copy is bound, so the unsorted table is not
                            ' bound over it.
                            isSorted = True
                        Catch ex As InvalidOperationException
                            ' Rethrown binding errors run the layout Finally first and are then
                            ' absorbed by the outer Catch.
                            Throw
                        End Try
                    End If

                    ' Apply unsorted table
                    If Not isSorted Then
                        Try
                            .DataSource = dataTable
                        Catch ex As InvalidOperationException
                            Throw
                        End Try
                    End If

                    ' Remove IsSummary column from display
                    If .Columns.Contains("IsSummary") Then
                        Try
                            ' Only the grid column is removed. The column stays in the DataTable
                            ' for later sorting.
                            .Columns.Remove("IsSummary")
                        Catch ex As InvalidOperationException
                            Throw
                        End Try
                    End If

                    If .Columns.Contains("DataPoints") Then
                        ' Only the display header changes. The underlying column name stays
                        ' DataPoints.
                        .Columns("DataPoints").HeaderText = "N Data Points" ' Set the header text
                    End If

                    ' 4) Auto-size columns, etc.
                    .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                Finally
                    ' 5) Resume layout and refresh, regardless of any exception above
                    .ResumeLayout()
                    ' This runs even after a binding failure, so the grid is never left with
                    ' layout suspended.
                    .PerformLayout()
                    .Refresh()
                End Try
            End With

        Catch ex As Exception
        Finally
            ' Clearing here covers normal exits, the early Exit Sub and absorbed exceptions alike.
            _isUpdatingGrid = False
        End Try
    End Sub

End Class
