<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until something assigns or ReDims it.
    ''' Indexing it before then throws NullReferenceException. Its element type is the same
    ''' ModernToggleSwitch as Toggle1 to Toggle8 below.
    ''' </summary>
    Private _toleranceToggles() As ModernToggleSwitch

    ''' <summary>
    ''' Milliseconds since system start, the count kernel32's GetTickCount gives; Environment.TickCount
    ''' reads it without kernel32, which Mono lacks. Because it is Private, only code in this class and its
    ''' other partial files can call it. The class-level lngStart and lngFinish below are Long, matching
    ''' the return type declared here.
    ''' </summary>
    Private Shared Function GetTickCount() As Long
        Return Environment.TickCount
    End Function

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ProfileStatusValue1 As Label
    Friend WithEvents StatusLbl As Label
    Friend WithEvents ProfileCmBx As ComboBox
    Friend WithEvents ActiveProfileLbl As Label
    Friend WithEvents ViewLogActivityToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewDataLogMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' HistoricalDataViewerMenuItem and HistoricalDataMenuItem, declared later among the state
    ''' fields, are two separate menu item fields.
    ''' </summary>
    Friend WithEvents HistoricalDataViewerMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' The toolbar ToolStripButtons (StopChart, PlayButton, PauseButton, Annotate, AnnotateFont)
    ''' and the Buttons further down (StopTrendButton, ResumeButton, AnnotateButton,
    ''' AnnotationFontButton) are independent controls. Each has its own Click event.
    ''' </summary>
    Friend WithEvents StopChart As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents PlayButton As ToolStripButton
    Friend WithEvents PauseButton As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents Annotate As ToolStripButton
    Friend WithEvents AnnotateFont As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    ''' <summary>
    ''' Recording has its own start and stop buttons and a status label, separate from the trend
    ''' stop and resume buttons that follow.
    ''' </summary>
    Friend WithEvents RecordingBtn As Button
    Friend WithEvents StopRecordBtn As Button
    Friend WithEvents RecordStatusLbl As Label
    Friend WithEvents StopTrendButton As Button
    Friend WithEvents ResumeButton As Button
    Friend WithEvents ZoomOutButton As Button
    Friend WithEvents ZoomInButton As Button
    Friend WithEvents AnnotateButton As Button
    Friend WithEvents AnnotationFontButton As Button
    Friend WithEvents ClearAnnotationsButton As Button
    Friend WithEvents MediumUpdateTimer As Timer
    Friend WithEvents R2AutoScaleLbl As Label
    Friend WithEvents L2AutoScaleLbl As Label
    Friend WithEvents DataLogStateLbl As Label

    ''' <summary>
    ''' A Public field rather than a property, so any code holding this control can read or replace
    ''' the service reference. Nothing runs when it is replaced.
    ''' </summary>
    Public _loggingService As DataLoggingService
    Private _databaseManager As DatabaseManager
    Public _dataCollector As DataCollector
    Private _loggingConfig As LoggingConfiguration
    Private _dataLogViewer As DataLogViewerDialog
    Private _seriesNameMapper As SeriesNameMapper
    Private _chartTimerController As ChartTimerController
    ''' <summary>
    ''' Shared, so one timer is common to every Main1 instance. System.Timers.Timer raises Elapsed
    ''' on a thread-pool thread unless SynchronizingObject is set, so an Elapsed handler must go
    ''' through Invoke or BeginInvoke before touching any control.
    ''' </summary>
    Private Shared ChartTimer2 As System.Timers.Timer

    Public ReportTemp As Report
    ''' <summary>
    ''' DataTable fields such as CommsDataTable, DataBuffer, StoreDataTable and DataLogTable are
    ''' Nothing until created. Code that reads Rows must run after that assignment.
    ''' </summary>
    Public CommsDataTable As DataTable

    Public ManualStatus As Integer


    ''' <summary>
    ''' Dim at class level declares Private fields. These four Long values are 64-bit and start at
    ''' 0.
    ''' </summary>
    Dim lngStart As Long
    Dim lngFinish As Long
    Dim lngCounterOne As Long
    Dim lngCounterTwo As Long

    Private StartPoint As Point
    Private CurrentPoint As Point
    Private lastMousePosition As Point
    ''' <summary>
    ''' A Nullable(Of Rectangle). HasValue False means no previous drag rectangle exists, which
    ''' differs from a Rectangle at 0,0 with zero size.
    ''' </summary>
    Private lastDragRect As Rectangle?


    ''' <summary>
    ''' Short holds -32768 to 32767. A code outside that range cannot be stored without an overflow
    ''' exception.
    ''' </summary>
    Private ErrorCode As Short

    ''' <summary>
    ''' An ActiveX host wrapper held in a Public field. ActiveX controls in Windows Forms run on the
    ''' single-threaded apartment UI thread, so calls into it from a timer thread need marshalling.
    ''' </summary>
    Public ComPort As AxMBAXPLib.AxMbaxp
    ''' <summary>
    ''' False when the control is constructed, so the first show can be told apart from later ones.
    ''' </summary>
    Private NotFirstShow As Boolean

    ''' <summary>
    ''' The field is typed as the enclosing class, so it holds a reference to a Main1 instance. It
    ''' is Nothing until assigned.
    ''' </summary>
    Private ControlMain As Main1

    Public AutoSaveStart As String

    Public Alarm11 As Alarm1
    Public Alarm22 As Alarm2
    Public SetupGraph As SetupGraph
    Public Tune As Tune
    Public DataLogSetup As DataLogSetup
    Public Limit As Profile.Utility.Limit
    Public ViewData As ViewData
    Public SetupEdit As SetupEdit
    Public F4SetupEdit As F4SetupEdit
    Public SoftAlarms As SoftAlarms
    Public ProfileEditor As ProfileEditor
    Public PMSetupEdit As PMSetupEdit
    Public SetupInfoTemp As SetupInfo
    Public DataLogSettingsTemp As DataLogSettings
    Public Variables As Variables
    Public PidSets As PidSets
    Public Tolerance As Tolerance
    Public Analog As Analog
    Public Database As Database
    Public ReportSettings As ReportMgr
    Public ReportSettingsTemp As ReportMgr
    Private _analogForm As Analog
    Private _variablesForm As Variables

    ''' <summary>
    ''' DateTime.MinValue until assigned.
    ''' </summary>
    Public MinHourTimer As DateTime


    Public _parameterDefinitions As List(Of ParameterDefinition)
    Public _unitsHelper As ParameterUnitsHelper


    Public UnloadNameOp As String

    ''' <summary>
    ''' StartTime is a String, while StartTime1 near the end of the class is a DateTime. These are
    ''' two different fields.
    ''' </summary>
    Public StartTime As String
    Public StopTime As String

    Public MaxXAxisValue As DateTime
    Public MinXAxisValue As DateTime

    Public ProfileInput1Number As Integer
    Public ProfileInput2Number As Integer

    Public ProductTable As DataTable

    ''' <summary>
    ''' ZonePV1 to ZonePV8 are Strings and run to 8, while the zone display labels stop at 4.
    ''' </summary>
    Public ZonePV1 As String
    Public ZonePV2 As String
    Public ZonePV3 As String
    Public ZonePV4 As String
    Public ZonePV5 As String
    Public ZonePV6 As String
    Public ZonePV7 As String
    Public ZonePV8 As String

    ''' <summary>
    ''' AlarmStat, AlarmHigh and AlarmLow each run 1 to 8 and are Strings. Numeric comparisons
    ''' against them need parsing.
    ''' </summary>
    Public AlarmStat1 As String
    Public AlarmStat2 As String
    Public AlarmStat3 As String
    Public AlarmStat4 As String
    Public AlarmStat5 As String
    Public AlarmStat6 As String
    Public AlarmStat7 As String
    Public AlarmStat8 As String

    Public AlarmHigh1 As String
    Public AlarmHigh2 As String
    Public AlarmHigh3 As String
    Public AlarmHigh4 As String
    Public AlarmHigh5 As String
    Public AlarmHigh6 As String
    Public AlarmHigh7 As String
    Public AlarmHigh8 As String

    Public AlarmLow1 As String
    Public AlarmLow2 As String
    Public AlarmLow3 As String
    Public AlarmLow4 As String
    Public AlarmLow5 As String
    Public AlarmLow6 As String
    Public AlarmLow7 As String
    Public AlarmLow8 As String

    ''' <summary>
    ''' Real-time clock parts held as separate Integers, all 0 at start. Building a DateTime from
    ''' them before they are set fails, because month and day 0 are out of range.
    ''' </summary>
    Public RTCDay As Integer
    Public RTCMonth As Integer
    Public RTCYear As Integer
    Public RTCHour As Integer
    Public RTCMinute As Integer
    Public RTCSecond As Integer



    Public LimitHigh1 As String
    Public LimitHigh2 As String
    Public LimitLow1 As String
    Public LimitLow2 As String

    Public ControlInner1 As String
    Public ControlInner2 As String
    Public ControlOuter1 As String
    Public ControlOuter2 As String

    Public ControlSP1 As String
    Public ControlSP2 As String
    Public ControlSP3 As String
    Public ControlSP4 As String

    Public strOutputEncrypt As String
    Public strOutputDecrypt As String
    ''' <summary>
    ''' Public FileStream fields hold open OS file handles until Dispose or Close is called on them.
    ''' Replacing the reference without closing leaves the handle to finalization.
    ''' </summary>
    Public fsInput As System.IO.FileStream
    Public fsOutput As System.IO.FileStream

    Public DataLogTable As DataTable

    ''' <summary>
    ''' Date is VB's alias for DateTime, so these hold DateTime.MinValue until assigned.
    ''' </summary>
    Public StepStartTime As Date
    Public StepEndTime As Date
    Public PVError As Double
    Public PVOuterValue As Double
    Public PVError2 As Double
    Public PVOuterValue2 As Double

    Public PVData As Double
    Public PVData2 As Double

    ''' <summary>
    ''' TargetSP and TargetSP2 are Doubles, while TargetSetpoint3 and TargetSetpoint4 are Strings.
    ''' The same concept is stored in two representations.
    ''' </summary>
    Public TargetSP As Double
    Public TargetSP2 As Double
    Public ProfilePV1 As Double
    Public ProfilePV2 As Double
    Public TargetSetpoint3 As String
    Public TargetSetpoint4 As String

    Public CurrentSetpoint3 As String
    Public CurrentSetpoint4 As String

    ''' <summary>
    ''' Step and PV raw-data arrays are unbounded and Nothing until ReDimmed. ReDim without Preserve
    ''' discards any earlier contents.
    ''' </summary>
    Public StepRawData() As Double
    Public StepRawData2() As Double

    Public PVRawData() As Double
    Public PVRawData2() As Double

    Public PVAvg As Double
    Public PVAvg2 As Double

    Public PV1Number As Integer
    Public PV2Number As Integer
    Public PV3Number As Integer
    Public PV4Number As Integer
    Public PV1Title As String
    Public PV2Title As String
    Public PV3Title As String
    Public PV4Title As String

    ''' <summary>
    ''' Two Integer source instances and two String ramp-unit fields for the first two PVs only.
    ''' </summary>
    Public PV1SourceInstance As Integer
    Public PV2SourceInstance As Integer
    Public RampTimeUnits1 As String
    Public RampTimeUnits2 As String

    Public ProfileUnits1 As String
    Public ProfileUnits2 As String
    Public ProfileUnits3 As String
    Public ProfileUnits4 As String

    Public CascadeSecInput1 As String
    Public CascadePriInput1 As String
    Public CascadeSecInput2 As String
    Public CascadePriInput2 As String
    Public ControlLoopName1 As String
    Public ControlLoopName2 As String
    Public ControlLoopName3 As String
    Public ControlLoopName4 As String

    Public AnalogCurrent1 As Double
    Public AnalogCurrent2 As Double
    Public AnalogCurrent3 As Double
    Public AnalogCurrent4 As Double
    Public AnalogCurrent5 As Double
    Public AnalogCurrent6 As Double

    Public LocalDBPassword As String
    Public LocalDBUserName As String

    ''' <summary>
    ''' Accumulator starts at 0.0.
    ''' </summary>
    Public Chart1Accumulator As Double

    ''' <summary>
    ''' Cascade crossover type, active set and total are scalar Integers, while the non-cascade
    ''' equivalents above are arrays.
    ''' </summary>
    Public CasCrossOvrType1 As Integer
    Public CasPidSetActive1 As Integer
    Public CasPIDSetsTotal1 As Integer

    ''' <summary>
    ''' Two limit groups: temperature, high, low, clear and status. The second group repeats the
    ''' fields with suffix 2.
    ''' </summary>
    Public LimitTempAddr As Integer
    Public LimitTempAddr2 As Integer

    Public ZoneTempAddr1 As Integer
    Public ZoneTempAddr2 As Integer
    Public ZoneTempAddr3 As Integer
    Public ZoneTempAddr4 As Integer
    Public ZoneTempAddr5 As Integer
    Public ZoneTempAddr6 As Integer
    Public ZoneTempAddr7 As Integer
    Public ZoneTempAddr8 As Integer

    ''' <summary>
    ''' Previous left and right values start at 0, so a first comparison against a current value of
    ''' 0 reports no change.
    ''' </summary>
    Private PreviousLeftValue As Integer
    Private PreviousRightValue As Integer

    Private StartTime1 As DateTime
    ''' <summary>
    ''' A Nullable(Of DateTime). HasValue False means no chart sample has been taken yet, which
    ''' differs from a stored DateTime.MinValue.
    ''' </summary>
    Private LastSampleTime As DateTime?

    Public ovenController As OvenController


    'Layout Space Saving Collapsible Layout Manager
    Private _layoutManager As CollapsibleLayoutManager

    Public Time As DateTime

    ' Simplified tick interval for smooth updates
    Private nextTickTime As Long



End Class
