Option Strict On
Option Explicit On
Option Infer Off
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Profile.Utility.ReadWriteSQLDB
''' <summary>
''' Writes an operator note into the notes field of the current log row. The note goes into both the
''' comma-separated DataRow text and the last row of the SQL data table, and the viewer grid is then
''' refreshed.
''' </summary>
Public Class AddUser
    ' This class is used to add notes to the csv file at the current row / within Viewer

    Private Const DataLogNotesColumn As String = "Data_Log_Notes" ' Adjust this as necessary to match the notes column in the csv

    ''' <summary>
    ''' All work sits in one Try. Any failure, including the missing-column exception below, ends
    ''' the call with a message to the operator, keeping whatever controlMain fields were already
    ''' set.
    ''' </summary>
    Public Shared Sub Note(eventString As String, controlMain As Main1, viewData As ViewData, dataLogSetup As DataLogSetup, dataLogSettingsTemp As DataLogSettings)
        Try
            ' Initialize paths as in Main
            Dim tempFolder As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "DataLogTemp")
            Dim datalogPathString As String
            Dim tempFolderString As String
            ' With encryption enabled, the path points at a file of the same name in DataLogTemp
            ' under the system temp path. Otherwise it is the log file's own full path and folder.
            If dataLogSetup.EncrptEnable = True Then
                tempFolderString = System.IO.Path.GetFullPath(tempFolder)
                datalogPathString = System.IO.Path.Combine(tempFolderString, System.IO.Path.GetFileName(controlMain.DataLogFile))
            Else
                datalogPathString = System.IO.Path.GetFullPath(controlMain.DataLogFile)
                tempFolderString = System.IO.Path.GetDirectoryName(datalogPathString)
            End If
            controlMain.FullPath = datalogPathString
            controlMain.FolderPath = tempFolderString
            controlMain.FileName2 = System.IO.Path.GetFileName(controlMain.DataLogFile)


            ' Find the index of the notes column
            Dim notesColumnIndex As Integer = GetColumnIndex(controlMain.SQLDataTable, DataLogNotesColumn)
            If notesColumnIndex = -1 Then
                Throw New ArgumentException($"'{DataLogNotesColumn}' column not found in SQLDataTable")
            End If
            ' Format the event note (use existing formatting logic)
            Dim formattedEventNote As String = $"Event Note: {eventString}"

            Dim updatedDataRow As New Text.StringBuilder()

            ' Split existing data


            Dim existingValues As String()
            If String.IsNullOrEmpty(controlMain.DataRow) Then
                existingValues = Array.Empty(Of String)()
            Else
                existingValues = controlMain.DataRow.Split(","c)
            End If

            ' Ensure header row split for counting columns
            Dim headerColumns As String() = controlMain.HeaderRow.Split(","c)
            Dim expectedColumnCount As Integer = headerColumns.Length

            ' Check data log timer and modify accordingly
            If controlMain.DataTimer.Enabled AndAlso existingValues.Length > 2 Then
                ' Update existing data row
                If existingValues.Length > notesColumnIndex Then
                    existingValues(notesColumnIndex) = formattedEventNote
                Else
                    ' A short row is padded to the header count. With 5 values, notes index 7 and
                    ' 10 headers, indices 9 down to 6 become empty and index 7 gets the note.
                    ' Index 5 stays Nothing, which String.Join writes as empty.
                    Array.Resize(existingValues, expectedColumnCount)
                    For i As Integer = existingValues.Length - 1 To notesColumnIndex - 1 Step -1
                        existingValues(i) = ""
                    Next
                    existingValues(notesColumnIndex) = formattedEventNote
                End If
                ' The last field is always set to "0", the same value written to IsSummary in the
                ' table row below.
                If existingValues.Length >= expectedColumnCount Then
                    existingValues(expectedColumnCount - 1) = "0"
                Else
                    Array.Resize(existingValues, expectedColumnCount)
                    existingValues(expectedColumnCount - 1) = "0"
                End If
                updatedDataRow.Append(String.Join(",", existingValues))
            Else

                ' Data log timer off: construct new row with placeholders
                updatedDataRow.Append(New String(","c, notesColumnIndex)) ' Add empty fields
                updatedDataRow.Append(formattedEventNote) ' Add note
                ' With notes index 7 and 10 headers, 7 commas give empty fields 0 to 6 and the
                ' note becomes index 7. Then remaining = 10 - 7 - 2 = 1 adds empty index 8, and
                ' ",0" makes index 9.
                Dim remainingFields As Integer = expectedColumnCount - notesColumnIndex - 2 ' Reserve for last column
                If remainingFields > 0 Then
                    updatedDataRow.Append(New String(","c, remainingFields))
                End If
                updatedDataRow.Append(",0")
            End If

            ' Update DataRow
            controlMain.DataRow = updatedDataRow.ToString

            ' UPDATE dataLongSQLDB
            If existingValues.Length > 2 AndAlso controlMain.SQLDataTable.Rows.Count > 0 Then
                ' The test uses the original split, not the rebuilt row, so a note added while
                ' DataRow holds two or fewer fields changes only the DataRow text. Otherwise the
                ' table's last row is treated as the current one.
                Dim lastRow As DataRow = controlMain.SQLDataTable.Rows(controlMain.SQLDataTable.Rows.Count - 1)
                lastRow(DataLogNotesColumn) = formattedEventNote
                lastRow("IsSummary") = "0"

                ' Receives the FullPath set at the top, so the encryption choice decides which
                ' path it is given.
                WriteData.CreateCSVfile(
                    controlMain.BackupPath,
                    controlMain.FullPath,
                    controlMain.HeaderRow,
                    controlMain.DataRow,
                    dataLogSettingsTemp,
                    controlMain.StoreDataTable,
                    viewData,
                    True,
                    True, ' Indicating manual note addition
                    Nothing
                )

                ' Update the DataGridView in the UI
                viewData.DataLogTable = controlMain.StoreDataTable
                ' Invoke needs a created window handle, so a viewer without one skips the grid
                ' refresh, though its DataLogTable is still set.
                If viewData.IsHandleCreated Then
                    If viewData.DataViewerDGV.InvokeRequired Then
                        viewData.DataViewerDGV.Invoke(New MethodInvoker(Sub() UpdateDataGridView(viewData, controlMain.StoreDataTable)))
                    Else
                        UpdateDataGridView(viewData, controlMain.StoreDataTable)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show($"The note could not be saved: {ex.Message}", "Add Note", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first column whose name matches using a case-sensitive comparison, or -1. The
    ''' index is used as a position in the comma-split DataRow, so it lines up only when the table's
    ''' column order matches the CSV field order.
    ''' </summary>
    Private Shared Function GetColumnIndex(dataTable As DataTable, columnName As String) As Integer
        For i As Integer = 0 To dataTable.Columns.Count - 1
            If dataTable.Columns(i).ColumnName = columnName Then
                Return i
            End If
        Next
        Return -1 ' Column not found
    End Function

    Private Shared Sub UpdateDataGridView(viewData As ViewData, dataTable As DataTable)
        Dim dgv As DataGridView = viewData.DataViewerDGV
        ' Clearing the columns and source first makes the grid rebuild its columns even when the
        ' same table instance is bound again. AllCells sizing measures every cell, so its cost
        ' grows with row count.
        dgv.Columns.Clear()
        dgv.DataSource = Nothing

        ' Ensure DataGridView is properly updated
        dgv.DataSource = dataTable
        dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        dgv.Refresh()
    End Sub
End Class
