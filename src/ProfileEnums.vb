''' <summary>
''' Profile step enumerations; the two step-kind sets number the same kinds differently, so Soak is
''' 2 in ProfileStepType but 1 in StepType.
''' </summary>
Public Enum DwellUnits
    HoursMinutes = 0
    MinutesSeconds = 1
End Enum

Public Enum HoldbackType
    Disabled = 0
    DeviationBand = 3
End Enum

Public Enum ProfileStepType
    Unknown = 0
    RampTime = 1
    Soak = 2
    [End] = 3
End Enum

Public Enum RampUnits
    HoursMinutes = 0
    MinutesSeconds = 1
    UnitsPerMinute = 2
    UnitsPerHour = 3
End Enum

Public Enum StepType
    Ramp = 0
    Soak = 1
    Jump = 2
    EndStep = 3
End Enum

''' <summary>
''' Control mode codes of a loop's mode register, as Control1 writes them (Auto 10, Manual 54,
''' Off 62) and reads them back.
''' </summary>
Public Enum ControlMode
    Auto = 10
    Manual = 54
    Off = 62
End Enum

''' <summary>
''' MCT4 PID mode status (ControlMain.ManualStatus), numbered 0 to 7 in the order Control1 lists
''' them; switching to manual writes 1, 3, 5 or 7 for each pair.
''' </summary>
Public Enum PidMode
    ManLoopSp = 0
    ManOp = 1
    AutoOp = 2
    AutoRevOp = 3
    AutoSp2 = 4
    AutoSp2Rev = 5
    AutoRevOpSp2 = 6
    AutoOpSp2 = 7
End Enum

''' <summary>
''' The Y axis of a chart series, as RealTimeChartManager.SetSeriesYAxis numbers them.
''' </summary>
Public Enum AxisIDc
    Left = 0
    Right = 1
    Left2 = 2
    Right2 = 3
End Enum
