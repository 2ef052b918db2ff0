''' <summary>
''' Names two device-capability codes by their fixed integer values.
''' </summary>
Public Enum DeviceCap
    VERTRES = 10
    DESKTOPVERTRES = 117
End Enum
