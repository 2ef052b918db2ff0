Imports System.Data.SQLite
Imports System.Diagnostics.Eventing
Imports System.Diagnostics.Eventing.Reader
Imports System.Globalization
Imports System.IO
Imports System.Media
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Security.Permissions
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data
Imports System.Diagnostics
Imports ChartDirector
Imports Microsoft.Win32
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Nancy.Hosting.Self
Imports Nancy
Imports Nancy.ModelBinding
Imports Profile.Utility.Logging
Imports System.Diagnostics.Tracing

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds a separate display table from ViewData.DataLogTable and binds the grid to it. Rows
    ''' are copied with ImportRow, so the logged table itself is never sorted, trimmed or given the
    ''' helper column.
    ''' </summary>
    Private Sub UpdateDataGridView()
        Try
            ' Check if there are rows in the DataLogTable before attempting to update DataGridView
            If ViewData.DataLogTable.Rows.Count > 0 Then
                ' The row count is checked on the calling thread before marshalling. An empty log
                ' leaves the grid showing whatever it was last bound to.
                SafeInvokeUI(Sub()
                                 Try
                                     ' Operations modifying UI elements should be within SafeInvokeUI
                                     If ViewData Is Nothing OrElse ViewData.DataViewerDGV Is Nothing Then
                                         Return ' Exit if the data grid is not available
                                     End If

                                     ' Create temp datatable with limited rows
                                     Dim MAXDataRows As Integer = 25
                                     Dim tempObj1 As New DataTable
                                     ' Only use rows for display that are NOT summary rows
                                     tempObj1 = ViewData.DataLogTable.Clone()
                                     ' The filter expression needs an IsSummary column. If it is
                                     ' missing, Select throws, the inner catch reports it, and the
                                     ' grid is not rebound.
                                     Dim dataRows() As DataRow = ViewData.DataLogTable.Select("IsSummary IS NULL OR IsSummary = 0")
                                     For Each row As DataRow In dataRows
                                         ' Only add rows that have both Date and Time columns populated
                                         If Not row.IsNull("Date") And Not row.IsNull("Time") Then
                                             Dim dateStr As String = row("Date").ToString().Trim()
                                             Dim timeStr As String = row("Time").ToString().Trim()
                                             ' Values are trimmed first, so a Date or Time holding
                                             ' only spaces also keeps the row out of the display.
                                             If Not String.IsNullOrEmpty(dateStr) And Not String.IsNullOrEmpty(timeStr) Then
                                                 tempObj1.ImportRow(row)
                                             End If
                                         End If
                                     Next
                                     ' Add a sortable datetime column
                                     If Not tempObj1.Columns.Contains("SortDateTime") Then
                                         ' The column is added after the import, so every copied
                                         ' row starts with DBNull here and the loop below fills it
                                         ' in.
                                         tempObj1.Columns.Add("SortDateTime", GetType(DateTime))
                                     End If
                                     For Each row As DataRow In tempObj1.Rows
                                         Try
                                             ' Only process rows with both Date and Time populated
                                             If Not row.IsNull("Date") And Not row.IsNull("Time") Then
                                                 Dim dateStr As String = row("Date").ToString().Trim()
                                                 Dim timeStr As String = row("Time").ToString().Trim()
                                                 ' Try parsing with the specific format first, then fallback to general parsing
                                                 Dim dt As DateTime
                                                 ' The exact pattern expects month-day-year joined by
                                                 ' a space to a 24-hour time, for example "MM-dd-yyyy
                                                 ' HH:mm:ss". Anything else falls back to TryParse,
                                                 ' which uses the current culture's formats.
                                                 If DateTime.TryParseExact(dateStr & " " & timeStr, "MM-dd-yyyy HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, dt) Then
                                                     row("SortDateTime") = dt
                                                 ElseIf DateTime.TryParse(dateStr & " " & timeStr, dt) Then
                                                     row("SortDateTime") = dt
                                                 Else
                                                     ' An unparsable timestamp is stamped with the
                                                     ' refresh moment. It therefore sorts as the newest
                                                     ' row, at the top when descending and at the bottom
                                                     ' when ascending.
                                                     row("SortDateTime") = DateTime.Now
                                                 End If
                                             End If
                                         Catch ex As Exception
                                             ' Any other failure while parsing or assigning gets
                                             ' the same refresh-time stamp.
                                             row("SortDateTime") = DateTime.Now
                                         End Try
                                     Next
                                     Try
                                         ' Sort by SortDateTime descending to show newest at top
                                         If ViewData.SortDataCkBx.Checked Then
                                             ' The sort uses the DateTime column rather than the
                                             ' text columns. Text in month-first order would sort
                                             ' by month before year, so readings from different
                                             ' years would interleave.
                                             tempObj1.DefaultView.Sort = "SortDateTime DESC"
                                         Else
                                             tempObj1.DefaultView.Sort = "SortDateTime ASC"
                                         End If
                                     Catch ex As Exception
                                         tempObj1.DefaultView.Sort = "" ' Remove sorting as fallback
                                     End Try
                                     Dim tempObj2 As DataTable
                                     Try
                                         ' ToTable materializes the view in sorted order, so the
                                         ' first 25 rows are kept. With 40 rows and the box
                                         ' checked, rows 0 to 24 of the descending order are the
                                         ' 25 newest. Unchecked, they are the 25 oldest.
                                         If tempObj1.Rows.Count > MAXDataRows Then
                                             Dim sortedView As DataView = tempObj1.DefaultView
                                             Dim sortedTable As DataTable = sortedView.ToTable()
                                             tempObj2 = sortedTable.Clone()
                                             For i As Integer = 0 To Math.Min(MAXDataRows - 1, sortedTable.Rows.Count - 1)
                                                 tempObj2.ImportRow(sortedTable.Rows(i))
                                             Next
                                             ' Re-sort the limited table
                                             If ViewData.SortDataCkBx.Checked Then
                                                 tempObj2.DefaultView.Sort = "SortDateTime DESC"
                                             Else
                                                 tempObj2.DefaultView.Sort = "SortDateTime ASC"
                                             End If
                                         Else
                                             ' With 25 rows or fewer, the grid binds to tempObj1
                                             ' itself, whose view is already sorted.
                                             tempObj2 = tempObj1
                                         End If
                                     Catch ex As Exception
                                         tempObj2 = tempObj1
                                     End Try
                                     Try
                                         ' Clearing DataSource first makes the grid drop the old
                                         ' binding and regenerate its columns from the new view.
                                         ViewData.DataViewerDGV.DataSource = Nothing
                                         ViewData.DataViewerDGV.DataSource = tempObj2.DefaultView
                                     Catch ex As Exception
                                         ' If binding fails, the method leaves before the column
                                         ' hiding and refresh below.
                                         Return
                                     End Try
                                     ' Hide system columns
                                     Try
                                         With ViewData.DataViewerDGV
                                             ' Columns are regenerated on every rebind, so the
                                             ' helper columns have to be hidden again after each
                                             ' refresh.
                                             If .Columns.Contains("IsSummary") Then .Columns("IsSummary").Visible = False
                                             If .Columns.Contains("SortDateTime") Then .Columns("SortDateTime").Visible = False

                                             ' Disable automatic row adding by user
                                             .AllowUserToAddRows = False
                                         End With
                                     Catch ex As Exception
                                     End Try
                                     ' *** Ensure UI Refresh ***
                                     Try
                                         ' Refresh repaints immediately and Invalidate queues a
                                         ' further repaint.
                                         ViewData.DataViewerDGV.Refresh()
                                         ViewData.DataViewerDGV.Invalidate()

                                     Catch ex As Exception
                                     End Try
                                 Catch ex As Exception
                                     ' Catches anything outside the smaller try blocks, such as a
                                     ' missing IsSummary, Date or Time column, and reports it to
                                     ' the user.
                                     SafeShowMessage($"DataGridView update failed: {ex.Message}")
                                 End Try
                             End Sub)

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when the encrypt setting is on, and does the file work through SafeInvokeUI on the
    ''' UI thread.
    ''' </summary>
    Private Sub ProcessEncryption()
        Try
            If DataLogSettingsTemp.EncryptCkBx = True Then
                SafeInvokeUI(Sub()
                                 Try
                                     ' Any exception in the steps below is reported to the user. If
                                     ' the encryption call throws, the note button and text box stay
                                     ' enabled.
                                     Dim Password As String = MainStartup.AuditPassword
                                     Dim TempFile As String = ""

                                     ' destination file name
                                     Dim outFileName As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp")
                                     ' The temp path keeps the log's file name. A log named
                                     ' run1.csv maps to run1.csv inside a DataLogTemp folder under
                                     ' the user's temp directory.
                                     outFileName = outFileName & "\" & System.IO.Path.GetFileName(DataLogFile) ' DataLogFile
                                     strFileToEncrypt = outFileName
                                     TempFile = DataLogFile
                                     ' The key and the IV are both derived from the same password,
                                     ' so that password alone is enough to derive both again.
                                     Dim keyBytes() As Byte = Key.CreateKey(Password)
                                     Dim ivBytes() As Byte = IVector.CreateIV(Password)
                                     'encrypt the file 
                                     Security.EncryptOrDecryptFile(strFileToEncrypt, TempFile, keyBytes, ivBytes, Security.CryptoAction.ActionEncrypt, Me, True)
                                     ' only view, do not change the encrypted log
                                     ViewData.Note1Btn.Enabled = False
                                     ViewData.NoteTxtBx.Enabled = False
                                 Catch ex As Exception
                                     SafeShowMessage($"Data log encryption failed: {ex.Message}")
                                 End Try
                             End Sub)
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the report window only when reports are enabled and AutoSave is off. The report window
    ''' is chosen by this control's Name.
    ''' </summary>
    Private Sub ShowReportsIfNeeded()
        Try
            ' And evaluates both settings, so a Nothing ReportSettingsTemp or SetupInfoTemp throws
            ' and the outer catch skips the whole step.
            If ReportSettingsTemp.ReportCkBx And SetupInfoTemp.AutoSave = False Then
                SafeInvokeUI(Sub()
                                 Try
                                     ' Both flags are set before the Select, so they become True
                                     ' even when the name matches no case.
                                     ReportFlag = True
                                     ReportGoFlag = True
                                     ' Each name picks the default form instance with the same
                                     ' number; for example, "ControlMain7" shows IReport7 titled
                                     ' "Report 7" and stores it in ReportTemp. Any other name
                                     ' leaves ReportTemp unchanged.
                                     Select Case Name
                                         Case "ControlMain1"
                                             My.Forms.IReport1.Text = "Report 1"
                                             My.Forms.IReport1.Show()
                                             ReportTemp = My.Forms.IReport1
                                         Case "ControlMain2"
                                             My.Forms.IReport2.Text = "Report 2"
                                             My.Forms.IReport2.Show()
                                             ReportTemp = My.Forms.IReport2
                                         Case "ControlMain3"
                                             My.Forms.IReport3.Text = "Report 3"
                                             My.Forms.IReport3.Show()
                                             ReportTemp = My.Forms.IReport3
                                         Case "ControlMain4"
                                             My.Forms.IReport4.Text = "Report 4"
                                             My.Forms.IReport4.Show()
                                             ReportTemp = My.Forms.IReport4
                                         Case "ControlMain5"
                                             My.Forms.IReport5.Text = "Report 5"
                                             My.Forms.IReport5.Show()
                                             ReportTemp = My.Forms.IReport5
                                         Case "ControlMain6"
                                             My.Forms.IReport6.Text = "Report 6"
                                             My.Forms.IReport6.Show()
                                             ReportTemp = My.Forms.IReport6
                                         Case "ControlMain7"
                                             My.Forms.IReport7.Text = "Report 7"
                                             My.Forms.IReport7.Show()
                                             ReportTemp = My.Forms.IReport7
                                         Case "ControlMain8"
                                             My.Forms.IReport8.Text = "Report 8"
                                             My.Forms.IReport8.Show()
                                             ReportTemp = My.Forms.IReport8
                                         Case "ControlMain9"
                                             My.Forms.IReport9.Text = "Report 9"
                                             My.Forms.IReport9.Show()
                                             ReportTemp = My.Forms.IReport9
                                         Case "ControlMain10"
                                             My.Forms.IReport10.Text = "Report 10"
                                             My.Forms.IReport10.Show()
                                             ReportTemp = My.Forms.IReport10
                                         Case "ControlMain11"
                                             My.Forms.IReport11.Text = "Report 11"
                                             My.Forms.IReport11.Show()
                                             ReportTemp = My.Forms.IReport11
                                         Case "ControlMain12"
                                             My.Forms.IReport12.Text = "Report 12"
                                             My.Forms.IReport12.Show()
                                             ReportTemp = My.Forms.IReport12
                                         Case "ControlMain13"
                                             My.Forms.IReport13.Text = "Report 13"
                                             My.Forms.IReport13.Show()
                                             ReportTemp = My.Forms.IReport13
                                         Case "ControlMain14"
                                             My.Forms.IReport14.Text = "Report 14"
                                             My.Forms.IReport14.Show()
                                             ReportTemp = My.Forms.IReport14
                                         Case "ControlMain15"
                                             My.Forms.IReport15.Text = "Report 15"
                                             My.Forms.IReport15.Show()
                                             ReportTemp = My.Forms.IReport15
                                     End Select
                                 Catch ex As Exception
                                 End Try
                             End Sub)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ProcessPrintingAndPDF(ByRef lineNumber As Integer)
        Try
            If (DataLogSettingsTemp.PrintProfCkBx = True And SafeGetControlText(ViewData.FileLbl) <> "FileNameLbl") Or DataLogSettingsTemp.PDFProfCkBx = True Then
                SafeInvokeUI(Sub()
                                 Try
                                     If DataLogSettingsTemp.PrintProfCkBx = True And SafeGetControlText(ViewData.FileLbl) <> "FileNameLbl" Then PrintGraphMenuItem_Click(Me, EventArgs.Empty)
                                     If DataLogSettingsTemp.PDFProfCkBx = True Then StoreGraphAsPDFFileMenuItem_Click(Me, EventArgs.Empty)
                                 Catch ex As Exception
                                 End Try
                             End Sub)
            End If
        Catch ex As Exception
            ' Unlike the other methods, an exception here, such as from a Nothing settings object
            ' in the condition, is rethrown to the caller with its original stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Records the latest StopWatch2 duration and its peak, then measures StopWatch3 as the time
    ''' since the previous call to this method.
    ''' </summary>
    Private Sub UpdateTimingMetrics()
        Try
            StopWatch2.Stop()
            Dim ElapedTime2 As Long = StopWatch2.ElapsedMilliseconds
            Dim sample1 As Double
            sample1 = ElapedTime2
            Dim timert As Single
            timert = DataTimer.Interval / 4
            ' The latest reading always overwrites MaxTime2, and the peak only grows; readings of
            ' 40, 120 and 60 ms leave MaxTimeOld2 at 120.
            MaxTime2 = ElapedTime2
            If MaxTime2 > MaxTimeOld2 Then
                MaxTimeOld2 = MaxTime2
            End If
            StopWatch3.Stop()
            MaxTime3 = StopWatch3.ElapsedMilliseconds
            ' This cap clears the peak after a very long lap. If the peak is 1200 and a lap reads
            ' 31000, both become 0, so that lap never becomes the new peak.
            If MaxTimeOld3 > 30000 Or MaxTime3 > 30000 Then
                MaxTimeOld3 = 0
                MaxTime3 = 0
            End If
            If MaxTime3 > MaxTimeOld3 Then
                MaxTimeOld3 = MaxTime3
            End If
            ' Restarting here makes the next reading cover the interval from this call to the next
            ' one.
            StopWatch3.Reset()
            StopWatch3.Restart()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Tracks when the next tick is due on a fixed schedule, so drift does not build up from tick
    ''' to tick. The division yields a Double, which Long conversion rounds to the nearest
    ''' millisecond.
    ''' </summary>
    Private Sub AdjustNextTimerInterval()
        Try
            ' get the time at the beginning of the current tick
            Dim thisTickTime As Long = DateTime.UtcNow.Ticks / TimeSpan.TicksPerMillisecond
            'calculate the time for the next tick 
            nextTickTime += DataTimer.Interval
            'calculate the time between now and the next tick
            Dim tickTimeDiff As Long = nextTickTime - thisTickTime
            'if the difference is less than or equal to 0 
            'set the difference to 1
            'and set the next tick time to now + the interval
            If tickTimeDiff <= 0 Then
                ' With a 1000 ms interval and a previous target of 5000, the target moves to 6000.
                ' If the time is now 6500, the difference is -500, so it becomes 1 and the target
                ' is reset to 7500. nextTickTime starts at 0, so the first call always
                ' resynchronizes here.
                tickTimeDiff = 1
                nextTickTime = thisTickTime + DataTimer.Interval
            End If
            'check that the time between ticks is not longer than
            'a 32 bit int can hold as the timer.interval property is an int
            'to prevent an overflow exception
            'as that'd be around 25 days!
            If tickTimeDiff > Integer.MaxValue Then
                ' Reached only when the target lies more than Integer.MaxValue milliseconds ahead.
                ' The schedule is then restarted one interval from now.
                tickTimeDiff = DataTimer.Interval
                nextTickTime = thisTickTime + DataTimer.Interval
            End If
            Dim adjustIn As Single = DataTimer.Interval
        Catch ex As Exception
        End Try
    End Sub

End Class
