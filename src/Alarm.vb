''' <summary>
''' The last raw alarm state codes read from a controller: ProfileGUI keeps alarm 1's code in
''' State1 and alarm 2's code in State2.
''' </summary>
Public Class Alarm
    Public State1 As Short
    Public State2 As Short
End Class
