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
