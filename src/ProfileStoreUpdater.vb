''' <summary>
''' Maps a profile DataTable row to a ProcessDataStore.
''' </summary>
Public Class ProfileStoreUpdater

    ''' <summary>
    ''' Reads profile field values from a DataTable and writes them into a LorbeDor store.
    ''' </summary>
    Public Shared Sub Update(profileTable As DataTable, store As ProcessDataStore)
        ' Nothing is written when the store or table is missing or the table has no rows, and only
        ' the first row is read, so any later rows are ignored.
        If store Is Nothing OrElse profileTable Is Nothing OrElse profileTable.Rows.Count = 0 Then Return

        Dim profileRow As DataRow = profileTable.Rows(0)
        ' Any exception, such as a value that CInt or CDbl cannot convert, ends the copy at that
        ' field and is not reported to the caller. Fields already written stay in the store, and
        ' the rest keep their old values.
        Try
            ' CurrentStep, StepType and ProfileState are read without first checking that the
            ' column exists, so a table missing one of them stops the copy at that point.
            If Not profileRow.IsNull("CurrentStep") Then
                store.CurrentStep = CInt(profileRow("CurrentStep"))
            End If

            If Not profileRow.IsNull("StepType") Then
                store.CurrentStepType = MapStepType(CInt(profileRow("StepType")))
            End If

            If Not profileRow.IsNull("ProfileState") Then
                store.ProfileStatus = MapProfileState(CInt(profileRow("ProfileState")))
            End If

            ' Event1 to Event8 are optional columns, and each present, non-null value is stored as
            ' on when nonzero: 2 gives True and 0 gives False.
            For i As Integer = 1 To 8
                Dim columnName As String = $"Event{i}"
                If profileRow.Table.Columns.Contains(columnName) AndAlso Not profileRow.IsNull(columnName) Then
                    store.SetEventOutput(i, CInt(profileRow(columnName)) <> 0)
                End If
            Next

            ' CurrentSP1–4 and TargetSP1–4 are optional and are copied under their loop number 1
            ' to 4; a missing or null column leaves that store value unchanged.
            For i As Integer = 1 To 4
                Dim columnName As String = $"CurrentSP{i}"
                If profileRow.Table.Columns.Contains(columnName) AndAlso Not profileRow.IsNull(columnName) Then
                    store.SetCurrentSetpoint(i, CDbl(profileRow(columnName)))
                End If
            Next

            For i As Integer = 1 To 4
                Dim columnName As String = $"TargetSP{i}"
                If profileRow.Table.Columns.Contains(columnName) AndAlso Not profileRow.IsNull(columnName) Then
                    store.SetTargetSetpoint(i, CDbl(profileRow(columnName)))
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Codes outside 0 to 5 keep their number in the text, so 7 becomes "Unknown (7)".
    ''' </summary>
    Private Shared Function MapStepType(stepType As Integer) As String
        Select Case stepType
            Case 0 : Return "End"
            Case 1 : Return "Ramp Time"
            Case 2 : Return "Ramp Rate"
            Case 3 : Return "Soak"
            Case 4 : Return "Jump"
            Case 5 : Return "Wait For"
            Case Else : Return $"Unknown ({stepType})"
        End Select
    End Function

    ''' <summary>
    ''' States outside 0 to 2 keep their number in the text, so -1 becomes "Unknown (-1)".
    ''' </summary>
    Private Shared Function MapProfileState(state As Integer) As String
        Select Case state
            Case 0 : Return "Idle"
            Case 1 : Return "Running"
            Case 2 : Return "Paused"
            Case Else : Return $"Unknown ({state})"
        End Select
    End Function

End Class
