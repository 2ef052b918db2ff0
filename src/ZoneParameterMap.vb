''' <summary>
''' Maps a zone name to its constituent parameters.
''' Each zone (Zone 1-6) consists of a PV, SP, CurSP, and limit tolerances.
''' Scalar parameters (heat, cool) are referenced by their InternalName which serves as the UID.
''' </summary>
Public Class ZoneParameterMap
    ''' <summary>
    ''' All ids default to "" rather than Nothing, so an unset id reads as an empty string and
    ''' callers need no null check.
    ''' </summary>
    Public Property ZoneName As String = ""
    Public Property PVParameterId As String = ""
    Public Property SPParameterId As String = ""
    Public Property CurSPParameterId As String = ""
    ' Scalar parameters referenced by InternalName
    Public Property HeatParameterId As String = ""
    Public Property CoolParameterId As String = ""
    ''' <summary>
    ''' The tolerance ids are plain strings like the others; nothing in this class ties them to
    ''' the PV or SP of the same zone.
    ''' </summary>
    Public Property HighToleranceParameterId As String = ""
    Public Property LowToleranceParameterId As String = ""
End Class
