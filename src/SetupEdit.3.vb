Partial Public Class SetupEdit
    Inherits System.Windows.Forms.Form

End Class
