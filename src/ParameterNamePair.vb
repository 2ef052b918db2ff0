''' <summary>
''' As a structure, a default instance leaves both names Nothing, and assignment copies the pair.
''' </summary>
Public Structure ParameterNamePair
    Public Property DisplayName As String
    Public Property InternalName As String
    Public Sub New(displayName As String, internalName As String)
        Me.DisplayName = displayName
        Me.InternalName = internalName
    End Sub
    ''' <summary>
    ''' Gives both properties the same starting value; either can still be changed later on its own.
    ''' </summary>
    Public Sub New(sameName As String)
        Me.DisplayName = sameName
        Me.InternalName = sameName
    End Sub
End Structure
