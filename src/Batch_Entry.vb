''' <summary>
''' Builds the batch-entry grid from the selection grid in a fixed series of passes over
''' BatchEntryGV. The load handler copies the columns and rows, then drops each value/tick column
''' pair whose tick column holds no true. It blanks values whose tick is false, removes the tick
''' columns and adds an empty input column after each value column. MoveDataInColumn then packs each
''' column upward, and rows left fully empty are deleted. The helpers take column positions, so each
''' pass relies on the layout the previous pass left.
''' </summary>
Public Class Batch_Entry
    Private Sub Batch_Entry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            FormScaler.ScaleForm(Me)

            ' Clear the selection of the rows in BatchInput DataGridView
            BatchInput.BatchGV1.ClearSelection()

            Dim sourceDGV As DataGridView = BatchInput.BatchGV1
            Dim targetDGV As DataGridView = BatchEntryGV

            ' Create a copy of rows from the source DataGridView
            Dim rowsToCopy As New List(Of DataGridViewRow)
            For Each row As DataGridViewRow In sourceDGV.Rows
                If Not row.IsNewRow Then
                    ' Cloning a row does not carry its cell values, so each value is copied across
                    ' by column index.
                    Dim newRow As DataGridViewRow = CType(row.Clone, DataGridViewRow)
                    For Each cell As DataGridViewCell In row.Cells
                        newRow.Cells(cell.ColumnIndex).Value = cell.Value
                    Next
                    rowsToCopy.Add(newRow)
                End If
            Next

            ' Set up the columns in the target DataGridView
            targetDGV.Columns.Clear()
            ' The columns are recreated before the rows are added, so the copied rows have a
            ' matching column set in the target grid.
            For Each col As DataGridViewColumn In sourceDGV.Columns
                targetDGV.Columns.Add(CType(col.Clone(), DataGridViewColumn))
            Next

            ' Assign the rows to the DataGridView
            targetDGV.Rows.AddRange(rowsToCopy.ToArray)

            ' Remove Unwanted Columns
            Dim columnIndex As Integer = 0

            'first clear all non true value than remove those columns
            For columnIndex = 9 To 1 Step -2
                ' Columns are taken as pairs, with the value at the even index and its tick at the
                ' odd index after it. Walking from 9 down to 1 means removing a pair never shifts
                ' the pairs still to be checked. A pair stays if any of its tick cells reads true.
                If CheckForTrueValueInColumn(columnIndex) Then
                Else
                    BatchEntryGV.Columns.RemoveAt(columnIndex)
                    BatchEntryGV.Columns.RemoveAt(columnIndex - 1)
                End If
            Next

            'Blank any false value in slected column
            For columnIndex = 1 To BatchEntryGV.Columns.Count - 1 Step 2
                ' Every odd index is still a tick column at this point, so each call blanks the
                ' value to its left wherever the tick reads false.
                BlankFalseValueInColumn(columnIndex)
            Next

            'delete the blank which is the  record value columne 
            For columnIndex = BatchEntryGV.Columns.Count - 1 To 1 Step -2
                ' Stepping down by two from the last column removes only the tick columns. That
                ' leaves value columns alone, so the count below is 0 to 5.
                BatchEntryGV.Columns.RemoveAt(columnIndex)
            Next


            ' Add Header Texts and Insert Columns
            Dim IV1 As New DataGridViewTextBoxColumn()
            IV1.HeaderText = "Input Value"

            Dim IV2 As New DataGridViewTextBoxColumn()
            IV2.HeaderText = "Input Value"

            Dim IV3 As New DataGridViewTextBoxColumn()
            IV3.HeaderText = "Input Value"

            Dim IV4 As New DataGridViewTextBoxColumn()
            IV4.HeaderText = "Input Value"

            Dim IV5 As New DataGridViewTextBoxColumn()
            IV5.HeaderText = "Input Value"

            ' Each insert lands right after a value column because the earlier inserts have
            ' already shifted the columns. With value columns A, B, C the grid becomes A, IV1, B,
            ' IV2, C, IV3. A count of 0 matches no case and adds nothing.
            Select Case BatchEntryGV.Columns.Count

                Case 5
                    BatchEntryGV.Columns.Insert(1, IV1)
                    BatchEntryGV.Columns.Insert(3, IV2)
                    BatchEntryGV.Columns.Insert(5, IV3)
                    BatchEntryGV.Columns.Insert(7, IV4)
                    BatchEntryGV.Columns.Insert(9, IV5)

                Case 4
                    BatchEntryGV.Columns.Insert(1, IV1)
                    BatchEntryGV.Columns.Insert(3, IV2)
                    BatchEntryGV.Columns.Insert(5, IV3)
                    BatchEntryGV.Columns.Insert(7, IV4)

                Case 3
                    BatchEntryGV.Columns.Insert(1, IV1)
                    BatchEntryGV.Columns.Insert(3, IV2)
                    BatchEntryGV.Columns.Insert(5, IV3)

                Case 2
                    BatchEntryGV.Columns.Insert(1, IV1)
                    BatchEntryGV.Columns.Insert(3, IV2)

                Case 1
                    BatchEntryGV.Columns.Insert(1, IV1)
            End Select

            'Move data In Column
            For columnIndex = 0 To BatchEntryGV.Columns.Count - 1
                ' The input columns start empty, so only the value columns change here.
                MoveDataInColumn(columnIndex)
            Next

            ' Remove Blank rows
            For rowindex = BatchEntryGV.Rows.Count - 1 To 0 Step -1
                ' Rows are walked bottom-up so a removal never shifts rows still to be checked. A
                ' row counts as blank only when every cell is Nothing, so an empty string keeps
                ' it.
                Dim rowBlank As Boolean = True
                For columnIndex = 0 To BatchEntryGV.Columns.Count - 1
                    If BatchEntryGV.Rows(rowindex).Cells(columnIndex).Value IsNot Nothing Then
                        rowBlank = False
                        Exit For
                    End If

                Next
                If rowBlank Then
                    BatchEntryGV.Rows.RemoveAt(rowindex)
                End If
            Next
            BatchEntryGV.Update()
        Catch ex As Exception

        End Try
    End Sub


    ' make a function for column to see "true" value 
    Private Function CheckForTrueValueInColumn(columnIndex As Integer) As Boolean
        Try

            For Each row As DataGridViewRow In BatchEntryGV.Rows
                Dim boolValue As Boolean = False
                Dim cell As DataGridViewCell = row.Cells(columnIndex)

                ' Boolean.TryParse accepts True or False in any letter case. Nothing and other
                ' text are skipped, and the first true ends the scan.
                If cell.Value IsNot Nothing AndAlso Boolean.TryParse(cell.Value.ToString(), boolValue) Then
                    If boolValue = True Then
                        Return True ' Found a "true" value
                    End If
                End If
            Next
            Return False
        Catch ex As Exception

        End Try
    End Function

    'change the false blank value to blank in selected column
    Private Sub BlankFalseValueInColumn(columnIndex As Integer)
        Try
            For Each row As DataGridViewRow In BatchEntryGV.Rows
                Dim boolValue As Boolean = False
                Dim cell As DataGridViewCell = row.Cells(columnIndex)
                Dim blankCell As DataGridViewCell = row.Cells(columnIndex - 1)

                ' Only a tick that reads false blanks the value; a Nothing or unparseable tick
                ' leaves it unchanged.
                If cell.Value IsNot Nothing AndAlso Boolean.TryParse(cell.Value.ToString(), boolValue) Then
                    If boolValue = False Then
                        blankCell.Value = Nothing ' Blank the cell value
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub


    'Now lets move the data In Colum
    Private Sub MoveDataInColumn(columnIndex As Integer)
        Dim rowCount As Integer = BatchEntryGV.Rows.Count

        For rowIndex As Integer = 0 To rowCount - 1
            Dim cellValue As Object = BatchEntryGV.Rows(rowIndex).Cells(columnIndex).Value

            ' Check if the cell has a value
            If cellValue IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(cellValue.ToString()) Then
                ' Find the first blank cell in the column starting from the top
                Dim sourceIndex As Integer = rowIndex
                Dim destinationIndex As Integer = 0
                ' The source test treats whitespace as blank, but this search stops only at
                ' Nothing, so a cell holding an empty string is never a destination.
                While destinationIndex < rowCount AndAlso BatchEntryGV.Rows(destinationIndex).Cells(columnIndex).Value IsNot Nothing
                    destinationIndex += 1
                End While

                ' Move the data up to the first blank cell and set the original cell to blank
                If destinationIndex < sourceIndex Then
                    BatchEntryGV.Rows(destinationIndex).Cells(columnIndex).Value = cellValue
                    BatchEntryGV.Rows(sourceIndex).Cells(columnIndex).Value = Nothing
                End If
            End If
        Next
    End Sub
End Class
