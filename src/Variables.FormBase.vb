Partial Public Class Variables
    Inherits System.Windows.Forms.Form

End Class
