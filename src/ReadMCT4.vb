''' <summary>
''' Declares no members, so it has no state and no methods.
''' </summary>
Public Class ReadMCT4


End Class
