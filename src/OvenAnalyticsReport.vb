Imports System.Collections.Generic

''' <summary>
''' Plain container for one session's analysis results; the three lists start empty, so results
''' can be appended without a null check.
''' </summary>
Public Class OvenAnalyticsReport
    Property SessionId As Long
    Property SessionName As String = ""
    Property TrendName As String = ""
    Property IsTrendSession As Boolean
    Property StartTime As DateTime
    Property EndTime As DateTime
    Property Duration As TimeSpan
    ''' <summary>
    ''' Defaults to the same "°F" as AnalyticsConfig.TemperatureUnit.
    ''' </summary>
    Property TemperatureUnit As String = "°F"

    Property OverallSummary As New OverallSummaryMetrics()
    Property ZoneReports As New List(Of ZoneAnalyticsReport)
    Property StepReports As New List(Of ProfileStepReport)
    Property HasProfileStepData As Boolean = False

    ''' <summary>
    ''' Stays at 0 until assigned, so a zero here cannot be told apart from a value that was
    ''' never set.
    ''' </summary>
    Property WorstCaseUniformity As Double = 0
    Property WorstCaseUniformityTime As DateTime
    Property AvgUniformity As Double = 0

    Property CalculationTimeMs As Long = 0
    Property DataPointCount As Long = 0
    ''' <summary>
    ''' Holds plain text messages; nothing here limits or deduplicates them.
    ''' </summary>
    Property Warnings As New List(Of String)


End Class

''' <summary>
''' Session-wide aggregates across all zones and steps; every figure and count starts at zero.
''' </summary>
Public Class OverallSummaryMetrics
    Property AvgRampRateHeating As Double = 0
    Property AvgRampRateCooling As Double = 0
    Property MaxOvershootAnyZone As Double = 0
    Property MaxUndershootAnyZone As Double = 0
    Property WorstUniformity As Double = 0
    Property TotalStepCount As Integer = 0
    Property RampStepCount As Integer = 0
    Property SoakStepCount As Integer = 0
End Class

Public Class ZoneAnalyticsReport
    Property ZoneName As String = ""

    ''' <summary>
    ''' Identifiers of the PV, SP, Heat and Cool series for this zone; each stays empty when not
    ''' assigned.
    ''' </summary>
    Property ParameterIdPV As String = ""
    Property ParameterIdSP As String = ""
    Property ParameterIdHeat As String = ""
    Property ParameterIdCool As String = ""

    ''' <summary>
    ''' MinPV starts at Double.MaxValue and MaxPV at Double.MinValue, so the first sample
    ''' compared against them replaces both; a zone with no samples keeps these extremes rather
    ''' than zero.
    ''' </summary>
    Property MinPV As Double = Double.MaxValue
    Property MaxPV As Double = Double.MinValue
    Property AvgPV As Double = 0
    Property StdDevPV As Double = 0

    ''' <summary>
    ''' When False, the SP and error fields below keep their zero defaults.
    ''' </summary>
    Property HasSPData As Boolean = False
    Property AvgSP As Double = 0
    Property AvgError As Double = 0
    Property MinError As Double = 0
    Property MaxError As Double = 0
    Property StdDevError As Double = 0

    ''' <summary>
    ''' Each time pairs with the magnitude above it; a DateTime that is never set reads as
    ''' DateTime.MinValue.
    ''' </summary>
    Property MaxOvershoot As Double = 0
    Property MaxOvershootTime As DateTime
    Property MaxUndershoot As Double = 0
    Property MaxUndershootTime As DateTime

    Property RampRateHeating As Double = 0
    Property RampRateCooling As Double = 0

    Property AvgHeatPower As Double = 0
    Property MaxHeatPower As Double = 0
    Property AvgCoolPower As Double = 0
    Property MaxCoolPower As Double = 0
End Class

''' <summary>
''' One report per profile step, holding one StepZoneReport per zone.
''' </summary>
Public Class ProfileStepReport
    Property StepNumber As Integer
    Property StepType As ProfileStepType = ProfileStepType.Unknown
    Property StepTypeName As String = ""
    Property StartTime As DateTime
    Property EndTime As DateTime
    Property Duration As TimeSpan
    Property ZoneReports As New List(Of StepZoneReport)
End Class

Public Class StepZoneReport
    Property ZoneName As String = ""
    Property DataPointCount As Integer = 0

    ''' <summary>
    ''' Unlike ZoneAnalyticsReport, the PV bounds here default to zero, so a step with no points
    ''' reports 0 for both minimum and maximum.
    ''' </summary>
    Property PVMin As Double = 0
    Property PVMax As Double = 0
    Property PVAvg As Double = 0
    Property PVStdDev As Double = 0
    Property PVRange As Double = 0

    ''' <summary>
    ''' When False, the SP, error and deviation fields stay at zero.
    ''' </summary>
    Property HasSPData As Boolean = False
    Property SPAvg As Double = 0
    Property ErrorAvg As Double = 0
    Property ErrorStdDev As Double = 0
    Property MaxDeviation As Double = 0

    Property RampRate As Double = 0
    Property StartValue As Double = 0
    Property EndValue As Double = 0

    Property AvgHeatPower As Double = 0
    Property AvgCoolPower As Double = 0
End Class

''' <summary>
''' Holds settings only, with defaults of 0.1 and "°F".
''' </summary>
Public Class AnalyticsConfig
    Property MinRampRateThreshold As Double = 0.1
    Property TemperatureUnit As String = "°F"
End Class
