''' <summary>
''' Undoable profile edit: Execute applies it, Undo reverses it, and Description labels it.
''' </summary>
Public Interface IProfileCommand
    ReadOnly Property Description As String
    Sub Execute()
    Sub Undo()
End Interface
