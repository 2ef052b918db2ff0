''' <summary>
''' Values shared by the whole program. Version is the program's version text; a controller's
''' SetupInfo.SaveFlag takes it when the controller is saved, so a saved slot carries a non-empty
''' flag. Timeout is the number of ProgramTimer ticks (one a minute) a demo session runs. IPaddr
''' hands the address typed on one setup screen to the next, and StatusFlag marks that the grid
''' has reported a status change.
''' </summary>
Public Class GlobalVariables
    Public Shared Version As String = My.Application.Info.Version.ToString()
    Public Shared Timeout As Integer = 60
    Public Shared StatusFlag As Boolean = False
    Public Shared IPaddr As String = ""
End Class
