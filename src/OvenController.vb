''' <summary>
''' Represents an oven controller with temperature monitoring capabilities
''' </summary>
Public Class OvenController
    ''' <summary>
    ''' The target temperature setpoint for the oven
    ''' </summary>
    Public Property TemperatureSetpoint As Double = 350.0

    ''' <summary>
    ''' The allowed temperature deviation (tolerance) around the setpoint
    ''' </summary>
    Public Property TemperatureDeviation As Double = 5.0

    ''' <summary>
    ''' The current temperature reading from the oven sensor
    ''' </summary>
    Public Property CurrentTemperature As Double = 350.0

    ''' <summary>
    ''' Indicates whether the alarm is enabled for temperature monitoring
    ''' </summary>
    Public Property AlarmEnabled As Boolean = True

    ''' <summary>
    ''' Checks if the current temperature is within the allowed range
    ''' </summary>
    ''' <returns>True if temperature is within setpoint ± deviation, False otherwise</returns>
    Public Function IsTemperatureInRange() As Boolean
        ' The band is closed at both ends, so a reading exactly on setpoint ± deviation counts
        ' as in range; with the defaults of 350 and 5 the band is 345 to 355, and 355.0
        ' passes.
        Dim lowerBound As Double = TemperatureSetpoint - TemperatureDeviation
        Dim upperBound As Double = TemperatureSetpoint + TemperatureDeviation
        Return CurrentTemperature >= lowerBound AndAlso CurrentTemperature <= upperBound
    End Function

    ''' <summary>
    ''' Gets the temperature range bounds
    ''' </summary>
    ''' <returns>A tuple containing the lower bound and upper bound</returns>
    Public Function GetTemperatureRange() As (LowerBound As Double, UpperBound As Double)
        ' These are the same bounds that IsTemperatureInRange and GetTemperatureOffset compute
        ' on their own, so a change to the band formula must be made in all three to keep them
        ' consistent.
        Dim lowerBound As Double = TemperatureSetpoint - TemperatureDeviation
        Dim upperBound As Double = TemperatureSetpoint + TemperatureDeviation
        Return (lowerBound, upperBound)
    End Function

    ''' <summary>
    ''' Gets how far the current temperature lies outside the allowed range
    ''' </summary>
    ''' <returns>The distance to the nearest range bound, or 0 when within range</returns>
    Public Function GetTemperatureOffset() As Double
        Dim lowerBound As Double = TemperatureSetpoint - TemperatureDeviation
        Dim upperBound As Double = TemperatureSetpoint + TemperatureDeviation

        ' Worked with setpoint 350 and deviation 5: a reading of 340 gives 345 - 340 = 5, a
        ' reading of 358 gives 358 - 355 = 3, and anything from 345 to 355 gives 0; for a
        ' non-negative deviation the result is 0 exactly when IsTemperatureInRange is True.
        If CurrentTemperature < lowerBound Then
            Return lowerBound - CurrentTemperature
        ElseIf CurrentTemperature > upperBound Then
            Return CurrentTemperature - upperBound
        Else
            Return 0.0
        End If
    End Function

    ''' <summary>
    ''' Simulates a gradual temperature change towards a target
    ''' </summary>
    ''' <param name="targetTemp">The target temperature to move towards</param>
    ''' <param name="rate">The rate of change per iteration</param>
    Public Sub SimulateTemperatureChange(targetTemp As Double, rate As Double)
        ' The temperature moves by at most rate per call and is clamped at the target, so it
        ' never overshoots; from 340 toward 350 at rate 4, successive calls give 344, 348,
        ' then 350, and later calls leave it there because neither branch runs once the two
        ' values are equal.
        If CurrentTemperature < targetTemp Then
            CurrentTemperature = Math.Min(CurrentTemperature + rate, targetTemp)
        ElseIf CurrentTemperature > targetTemp Then
            CurrentTemperature = Math.Max(CurrentTemperature - rate, targetTemp)
        End If
    End Sub

    ''' <summary>
    ''' Reads the current temperature from the oven sensor
    ''' </summary>
    ''' <returns>The current temperature reading</returns>
    Public Function ReadTemperatureFromSensor() As Double
        ' This returns the stored CurrentTemperature, so it reads back whatever was last
        ' assigned directly or by SimulateTemperatureChange.
        Return CurrentTemperature
    End Function
End Class
