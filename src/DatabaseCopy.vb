''' <summary>
''' Adds no members of its own; the yellow fixed-size look and the disposal of components all come
''' from the designer partial of this class.
''' </summary>
Public Class DatabaseCopy
End Class
