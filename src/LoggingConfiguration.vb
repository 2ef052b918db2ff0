''' <summary>
''' Holds one equipment name and two separate intervals in seconds, one for charting and one for
''' data logging. The constructor stores all three values as given, with no range checks, and each
''' property can be reassigned later.
''' </summary>
Public Class LoggingConfiguration
    Public Property EquipmentName As String
    Public Property ChartFrequencySeconds As Integer
    Public Property DataLogFrequencySeconds As Integer

    Public Sub New(equipmentName As String, chartFrequencySeconds As Integer, dataLogFrequencySeconds As Integer)
        Me.EquipmentName = equipmentName
        Me.ChartFrequencySeconds = chartFrequencySeconds
        Me.DataLogFrequencySeconds = dataLogFrequencySeconds
    End Sub
End Class
