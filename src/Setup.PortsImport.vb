Imports System.IO.Ports

Partial Public Class Setup
    Inherits System.Windows.Forms.Form

End Class
