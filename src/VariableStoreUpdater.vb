Public Class VariableStoreUpdater
    ''' <summary>
    ''' Reads variable values from the DataTable and updates the ProcessDataStore.
    ''' This ensures the store always has current values for criteria evaluation.
    ''' </summary>
    Public Shared Sub Update(ByVal variableTable As DataTable, ByVal store As ProcessDataStore)
        ' A missing store, a missing table or an empty table leaves the store untouched.
        If store Is Nothing OrElse variableTable Is Nothing OrElse variableTable.Rows.Count = 0 Then Return

        ' Get the most recent row (first row in DataTable)
        Dim row = variableTable.Rows(0)

        ' Iterate through Variables 1-16 and update if present in the table
        For i As Integer = 1 To 16
            ' Row 0 supplies columns Analog1 to Analog16, which map to store variables 1 to
            ' 16. A column that is missing or DBNull leaves that variable at its earlier
            ' value. A value CDbl cannot convert is swallowed for that column alone, so the
            ' remaining columns still update.
            Dim columnName As String = $"Analog{i}"
            Try
                If row.Table.Columns.Contains(columnName) AndAlso Not row.IsNull(columnName) Then
                    store.SetVariable(i, CDbl(row(columnName)))
                End If
            Catch
                ' Ignore columns that aren't numeric
            End Try
        Next
    End Sub
End Class
