''' <summary>
''' Manages undo/redo stacks for profile editing commands.
''' Maximum depth of 20 commands to manage memory usage.
''' </summary>
Public Class UndoRedoManager
    ''' <summary>
    ''' Holds executed commands with the most recent on top; Undo pops from here and Redo pushes
    ''' back, so a command only ever moves between this stack and the redo stack.
    ''' </summary>
    Private ReadOnly _undoStack As New Stack(Of IProfileCommand)
    Private ReadOnly _redoStack As New Stack(Of IProfileCommand)
    ''' <summary>
    ''' Only ExecuteCommand trims to this depth; because it also empties the redo stack, the
    ''' undo and redo stacks together never hold more than 20 commands, so Redo cannot push the
    ''' undo stack past the limit.
    ''' </summary>
    Private ReadOnly _maxDepth As Integer = 20

    ''' <summary>
    ''' Raised when undo/redo state changes (CanUndo/CanRedo may have changed).
    ''' </summary>
    Public Event StateChanged As EventHandler

    ''' <summary>
    ''' Gets whether undo is available.
    ''' </summary>
    Public ReadOnly Property CanUndo As Boolean
        Get
            ' Read by listeners after StateChanged to enable or disable the undo control.
            Return _undoStack.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Gets whether redo is available.
    ''' </summary>
    Public ReadOnly Property CanRedo As Boolean
        Get
            Return _redoStack.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Description of the next undo operation (empty if none).
    ''' </summary>
    Public ReadOnly Property UndoDescription As String
        Get
            ' Peeks rather than pops, so reading the description never changes which command
            ' Undo will run next.
            If _undoStack.Count > 0 Then
                Return _undoStack.Peek().Description
            End If
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Description of the next redo operation (empty if none).
    ''' </summary>
    Public ReadOnly Property RedoDescription As String
        Get
            ' Returns the description of the command Redo would re-execute, which is the one
            ' most recently undone.
            If _redoStack.Count > 0 Then
                Return _redoStack.Peek().Description
            End If
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Executes a command, adds it to the undo stack, and clears the redo stack.
    ''' </summary>
    Public Sub ExecuteCommand(cmd As IProfileCommand)
        ' Execute the command
        cmd.Execute()

        ' Add to undo stack
        _undoStack.Push(cmd)

        ' Limit stack size
        If _undoStack.Count > _maxDepth Then
            ' Remove oldest command (bottom of stack)
            Dim temp = _undoStack.ToList()
            ' ToList enumerates a stack from top to bottom, so the last element is the oldest
            ' command; with 21 commands, index 0 is the newest and index 20 is dropped.
            temp.RemoveAt(temp.Count - 1)
            ' The stack is rebuilt because Stack has no way to remove its bottom element
            ' directly.
            _undoStack.Clear()
            ' Pushing from the highest index down to 0 puts the oldest survivor on the bottom
            ' and the newest back on top, keeping the original order.
            For i = temp.Count - 1 To 0 Step -1
                _undoStack.Push(temp(i))
            Next
        End If

        ' Clear redo stack (new action invalidates redo history)
        _redoStack.Clear()

        ' Notify listeners
        RaiseEvent StateChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Undoes the last command and moves it to the redo stack.
    ''' </summary>
    Public Sub Undo()
        ' Calling Undo with nothing to undo does nothing and raises no StateChanged.
        If _undoStack.Count = 0 Then Return

        ' The command is popped before its Undo runs and pushed to redo afterwards, so Redo
        ' replays commands in reverse order of undoing.
        Dim cmd = _undoStack.Pop()
        cmd.Undo()
        _redoStack.Push(cmd)

        ' Notify listeners
        RaiseEvent StateChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Redoes the last undone command and moves it back to the undo stack.
    ''' </summary>
    Public Sub Redo()
        ' With nothing to redo, nothing changes and no event is raised.
        If _redoStack.Count = 0 Then Return

        Dim cmd = _redoStack.Pop()
        ' Redo calls the same Execute as the first run, so each command's Execute must work
        ' when called again after its Undo.
        cmd.Execute()
        _undoStack.Push(cmd)

        ' Notify listeners
        RaiseEvent StateChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Clears both undo and redo stacks.
    ''' </summary>
    Public Sub Clear()
        ' Both stacks are emptied together, so afterwards CanUndo and CanRedo are both False.
        _undoStack.Clear()
        _redoStack.Clear()

        ' Notify listeners
        RaiseEvent StateChanged(Me, EventArgs.Empty)
    End Sub
End Class

''' <summary>
''' Command for inserting a new step row into the DataTable.
''' </summary>
Public Class InsertStepCommand
    Implements IProfileCommand

    Private ReadOnly _table As DataTable
    Private ReadOnly _insertIndex As Integer
    Private ReadOnly _stepType As String
    ''' <summary>
    ''' Set only by Execute; each Redo builds a fresh row and replaces this reference, so Undo
    ''' removes the row from the latest run.
    ''' </summary>
    Private _insertedRow As DataRow

    ''' <summary>
    ''' Creates a new InsertStepCommand.
    ''' </summary>
    ''' <param name="table">The DataTable to insert into</param>
    ''' <param name="insertIndex">Position to insert at (0-based)</param>
    ''' <param name="stepType">Type of step ("Normal" or "End")</param>
    Public Sub New(table As DataTable, insertIndex As Integer, stepType As String)
        _table = table
        _insertIndex = insertIndex
        _stepType = stepType
    End Sub

    Public ReadOnly Property Description As String Implements IProfileCommand.Description
        Get
            ' Shows a 1-based position, so an insertIndex of 2 reads "position 3".
            Return "Insert " & _stepType & " step at position " & (_insertIndex + 1).ToString()
        End Get
    End Property

    Public Sub Execute() Implements IProfileCommand.Execute
        ' Create new row
        _insertedRow = _table.NewRow()
        ' InitializeStepDefaults assigns StepType again, so the step type is still set even
        ' when the default assignments that follow stop on an exception.
        _insertedRow("StepType") = _stepType

        ' Initialize with default values
        InitializeStepDefaults(_insertedRow, _stepType)

        ' Insert at specified position
        If _insertIndex >= _table.Rows.Count Then
            ' An index at or beyond the row count appends instead: with 5 rows and index 7 the
            ' row lands at index 5, while Description still reports position 8.
            _table.Rows.Add(_insertedRow)
        Else
            ' InsertAt shifts the row already at this index and every row after it down by
            ' one.
            _table.Rows.InsertAt(_insertedRow, _insertIndex)
        End If
    End Sub

    Public Sub Undo() Implements IProfileCommand.Undo
        ' Remove the inserted row
        If _insertedRow IsNot Nothing AndAlso _table.Rows.IndexOf(_insertedRow) >= 0 Then
            ' Removing the exact row object is preferred because other edits may have moved it
            ' away from _insertIndex.
            _table.Rows.Remove(_insertedRow)
        ElseIf _insertIndex < _table.Rows.Count Then
            ' Fallback when the row is no longer in the table: removes whatever row now sits
            ' at _insertIndex.
            _table.Rows.RemoveAt(_insertIndex)
        End If
    End Sub

    ''' <summary>
    ''' Initializes step defaults.
    ''' </summary>
    Private Sub InitializeStepDefaults(row As DataRow, stepType As String)
        ' Any exception in the assignments below is swallowed, so columns after the failing
        ' one keep whatever NewRow gave them.
        Try
            ' Set all values to zero or appropriate defaults
            row("StepType") = stepType

            ' Keep Hours, Minutes, Seconds at 0
            If row.Table.Columns.Contains("Hours") Then row("Hours") = 0
            ' Every assignment is guarded by Columns.Contains, so a table without a column
            ' simply skips it.
            If row.Table.Columns.Contains("Minutes") Then row("Minutes") = 0
            If row.Table.Columns.Contains("Seconds") Then row("Seconds") = 0

            ' Set jump values to protect downstream code
            If row.Table.Columns.Contains("JumpStep") Then row("JumpStep") = 0
            ' Jump fields default to zero rather than being left unset.
            If row.Table.Columns.Contains("JumpCount") Then row("JumpCount") = 0
            If row.Table.Columns.Contains("JumpProfile") Then row("JumpProfile") = 0

            ' Initialize rate/setpoint columns for all 4 ramp parameters
            For i = 1 To 4
                ' Column names are built by appending the ramp number, giving Rate1 to Rate4
                ' and likewise for every other prefix in this loop.
                If row.Table.Columns.Contains("Rate" + i.ToString()) Then row("Rate" + i.ToString()) = 0.0
                If row.Table.Columns.Contains("TargetSP" + i.ToString()) Then row("TargetSP" + i.ToString()) = 0.0
                If row.Table.Columns.Contains("GuarSoakDev" + i.ToString()) Then row("GuarSoakDev" + i.ToString()) = 0.0
                ' Text columns get word defaults and numeric columns get 0.0, so each column's
                ' data type must accept the value assigned here.
                If row.Table.Columns.Contains("GuarSoakEnab" + i.ToString()) Then row("GuarSoakEnab" + i.ToString()) = "Off"
                If row.Table.Columns.Contains("EndStep" + i.ToString()) Then row("EndStep" + i.ToString()) = "User"
                If row.Table.Columns.Contains("WaitCond" + i.ToString()) Then row("WaitCond" + i.ToString()) = "None"
                If row.Table.Columns.Contains("WaitValue" + i.ToString()) Then row("WaitValue" + i.ToString()) = 0.0
            Next

            ' Initialize event out columns for all 8 event outputs
            For i = 1 To 8
                ' Each event output EventOut1 to EventOut8 starts as "Off".
                If row.Table.Columns.Contains("EventOut" + i.ToString()) Then row("EventOut" + i.ToString()) = "Off"
            Next

        Catch ex As Exception
            ' Ignore column errors
        End Try
    End Sub
End Class

''' <summary>
''' Command for deleting a step row from the DataTable.
''' </summary>
Public Class DeleteStepCommand
    Implements IProfileCommand

    Private ReadOnly _table As DataTable
    Private ReadOnly _deleteIndex As Integer
    ''' <summary>
    ''' Stays Nothing when Execute finds the index out of range; Undo then restores nothing,
    ''' although the command still sits on the undo stack.
    ''' </summary>
    Private _savedRowData As Object()
    ''' <summary>
    ''' Unset until Execute runs; VB string concatenation treats Nothing as empty, so
    ''' Description reads "Delete  step ..." beforehand.
    ''' </summary>
    Private _savedStepType As String

    ''' <summary>
    ''' Creates a new DeleteStepCommand.
    ''' </summary>
    ''' <param name="table">The DataTable to delete from</param>
    ''' <param name="deleteIndex">Index of row to delete (0-based)</param>
    Public Sub New(table As DataTable, deleteIndex As Integer)
        _table = table
        _deleteIndex = deleteIndex
    End Sub

    Public ReadOnly Property Description As String Implements IProfileCommand.Description
        Get
            Return "Delete " & _savedStepType & " step at position " & (_deleteIndex + 1).ToString()
        End Get
    End Property

    Public Sub Execute() Implements IProfileCommand.Execute
        ' An index outside 0 to Count-1 makes the whole delete a no-op.
        If _deleteIndex >= 0 AndAlso _deleteIndex < _table.Rows.Count Then
            Dim row = _table.Rows(_deleteIndex)
            ' Save row data for undo
            _savedRowData = CType(row.ItemArray.Clone(), Object())
            _savedStepType = StepCalculator.GetStringValue(row, "StepType")
            ' A Redo runs this again and deletes whatever row is then at _deleteIndex, saving
            ' that row's data over the previous copy.
            _table.Rows.RemoveAt(_deleteIndex)
        End If
    End Sub

    Public Sub Undo() Implements IProfileCommand.Undo
        If _savedRowData IsNot Nothing Then
            ' Undo restores the values into a new DataRow object, not the one removed, so
            ' holders of the old row reference do not see it return.
            Dim row = _table.NewRow()
            ' Assigning ItemArray sets every column at once, in the table's column order at
            ' the time of the delete.
            row.ItemArray = _savedRowData
            ' If earlier rows have been removed since, the restored row is appended at the end
            ' instead of returning to its old position.
            If _deleteIndex >= _table.Rows.Count Then
                _table.Rows.Add(row)
            Else
                _table.Rows.InsertAt(row, _deleteIndex)
            End If
        End If
    End Sub
End Class

''' <summary>
''' Command for modifying an existing step row (e.g., jump configuration).
''' </summary>
Public Class ModifyStepCommand
    Implements IProfileCommand

    Private ReadOnly _table As DataTable
    Private ReadOnly _stepIndex As Integer
    Private ReadOnly _description As String
    Private _beforeData As Object()
    ''' <summary>
    ''' Both snapshots are copies of a whole row, so Undo and Execute overwrite every column,
    ''' not only the ones that were edited.
    ''' </summary>
    Private _afterData As Object()

    ''' <summary>
    ''' Creates a new ModifyStepCommand.
    ''' </summary>
    ''' <param name="table">The DataTable containing the step</param>
    ''' <param name="stepIndex">Index of step to modify (0-based)</param>
    ''' <param name="description">Description of the modification</param>
    Public Sub New(table As DataTable, stepIndex As Integer, description As String)
        ' The step is tracked by index, so both snapshots and later restores apply to
        ' whichever row is at _stepIndex at that moment.
        _table = table
        _stepIndex = stepIndex
        _description = description
    End Sub

    Public ReadOnly Property Description As String Implements IProfileCommand.Description
        Get
            Return _description
        End Get
    End Property

    ''' <summary>
    ''' Captures the state before modification.
    ''' Must be called BEFORE making changes.
    ''' </summary>
    Public Sub CaptureBeforeState()
        ' An out-of-range index leaves _beforeData as Nothing, which turns Undo into a no-op.
        If _stepIndex >= 0 AndAlso _stepIndex < _table.Rows.Count Then
            _beforeData = CType(_table.Rows(_stepIndex).ItemArray.Clone(), Object())
        End If
    End Sub

    ''' <summary>
    ''' Captures the state after modification.
    ''' Must be called AFTER making changes.
    ''' </summary>
    Public Sub CaptureAfterState()
        If _stepIndex >= 0 AndAlso _stepIndex < _table.Rows.Count Then
            ' Without this capture _afterData stays Nothing and Execute does nothing, although
            ' Undo still restores the before state.
            _afterData = CType(_table.Rows(_stepIndex).ItemArray.Clone(), Object())
        End If
    End Sub

    Public Sub Execute() Implements IProfileCommand.Execute
        If _afterData IsNot Nothing AndAlso _stepIndex >= 0 AndAlso _stepIndex < _table.Rows.Count Then
            ' The caller has already made the change before handing the command to
            ' ExecuteCommand, so the first Execute writes the same values back and only Redo
            ' changes the row.
            _table.Rows(_stepIndex).ItemArray = _afterData
        End If
    End Sub

    Public Sub Undo() Implements IProfileCommand.Undo
        If _beforeData IsNot Nothing AndAlso _stepIndex >= 0 AndAlso _stepIndex < _table.Rows.Count Then
            ' Restores every column to the values captured before the edit.
            _table.Rows(_stepIndex).ItemArray = _beforeData
        End If
    End Sub
End Class
