Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Shared: one value for every instance of the control.
    ''' </summary>
    Public Shared MaxTimeOld4 As Double = 0
    ''' <summary>
    ''' Starts at zero until some code assigns it.
    ''' </summary>
    Public Shared MaxTime4 As Double = 0

End Class
