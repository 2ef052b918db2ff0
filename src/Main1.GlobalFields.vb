Imports System.Security.Cryptography
Imports System.IO
Imports System.Management
Imports System.Math
Imports System.Net.Mail
Imports System.Security.Permissions
Imports ChartDirector
Imports System.Configuration
Imports Interop.MBAXPLib
Imports Nancy
Imports Nancy.Hosting.Self
Imports System.ComponentModel
Imports System.Data.SQLite
Imports Microsoft.Data.SqlClient

Partial Public Class Main1
    Inherits UserControl

    ''' <summary>
    ''' In Visual Basic the field initializers of this class run after the implicit base UserControl
    ''' constructor and before InitializeComponent. So by the time the designer controls exist,
    ''' StopWatch1, 2, 3 and 7 are already timing, DataRow already holds the construction-time date
    ''' and time, the forty profile tables and the Modbus processor have been built, and the encrypt
    ''' and decrypt paths are fixed to the startup folder. Nothing in this constructor resets any of
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Attributes - Global "

    ''' <summary>
    ''' Starts at -1, while _currentSessionId below starts at 0. The two ids are separate fields
    ''' with different starting values, so a test against one says nothing about the other.
    ''' </summary>
    Private _currentTrendSessionId As Integer = -1
    Private _isChartRecording As Boolean = False
    ''' <summary>
    ''' DateTime.MinValue is the earliest representable DateTime, so any duration measured from it
    ''' before recording starts is enormous rather than zero.
    ''' </summary>
    Private _chartRecordStartTime As DateTime = DateTime.MinValue

    ' Logging Service Integration
    Private _loggingServiceInitialized As Boolean = False
    Private _currentSessionId As Integer = 0

    ' DataLogViewer for sample display
    ''' <summary>
    ''' Shared, so one value governs every Main1 instance in the process, and setting it from any
    ''' instance changes it for all of them.
    ''' </summary>
    Public Shared enableSQLiteLogging As Boolean = True
    ''' <summary>
    ''' Shared like the flag above, so every instance reads and writes the same path string.
    ''' </summary>
    Public Shared _dbPath As String = ""


    ''' <summary>
    ''' A fixed absolute folder under ProgramData, which is machine-wide rather than per user.
    ''' Because it is Public Shared and not ReadOnly, any code can repoint it for the whole process.
    ''' </summary>
    Public Shared ProfileFolderPath As String = "C:\ProgramData\ProcessView\Profiles"

    ' Track last log time for interval control
    Private lastSQLiteLogTime As DateTime = DateTime.MinValue
    ''' <summary>
    ''' 4000 ms, the same figure as ChartSampleRate further down. While lastSQLiteLogTime still
    ''' holds DateTime.MinValue, the time elapsed since it exceeds 4000 ms, and that stays true
    ''' until a real log time is stored.
    ''' </summary>
    Private sqliteLogInterval As Integer = 4000 ' milliseconds

    ''' <summary>
    ''' A Public Shared String holding the text "0", not a number, so any arithmetic on it needs a
    ''' conversion first, and one value is shared by all instances.
    ''' </summary>
    Public Shared SecondTime As String = "0"

    Dim MinusFlag As Boolean = False

    ''' <summary>
    ''' Four distinct Object instances that carry no data, so only their identity can matter. Code
    ''' locking on locObj does not wait on code locking on locObj2, and two code paths exclude each
    ''' other only when they lock the same object.
    ''' </summary>
    Private locObj As New Object()
    Private locObj2 As New Object()
    Private locObj3 As New Object()
    Private locObj4 As New Object()

    Public NoString As String = String.Empty

    Public ProgramTrackBar As Boolean = False
    Public ReportGoFlag As Boolean = False

    Public TestFlag As Boolean = False

    ''' <summary>
    ''' Shared, so a value raised by one Main1 instance is seen by every other instance.
    ''' </summary>
    Public Shared PleaseWaitFlag As Boolean = False

    ''' <summary>
    ''' An upper bound of 99 gives 100 Integer slots, indices 0 through 99, all zero until filled;
    ''' index 100 is out of range.
    ''' </summary>
    Friend MCT4Data(99) As Integer
    ''' <summary>
    ''' Created by its field initializer once per Main1 instance, before the constructor body runs.
    ''' Nothing here replaces it, so whatever state it keeps lasts for the life of the control.
    ''' </summary>
    Friend modbusProcessor As MCT4ModbusProcessor = New MCT4ModbusProcessor()
    Private HeaderCnt As Integer = 0
    Private _chartInitialized As Boolean = False
    ''' <summary>
    ''' Instantiated with New here, whereas ProgramTiming further down is only declared.
    ''' </summary>
    Friend _ProfileTime As New ProfileTimes
    ''' <summary>
    ''' Three pairs of current and previous values, all starting at 0.0. Because both members of
    ''' each pair are equal at start, comparing MaxTime with MaxTimeOld finds no change until one of
    ''' them is set.
    ''' </summary>
    Dim MaxTimeOld As Double = 0.0
    Friend MaxTime As Double = 0.0
    Dim MaxTimeOld2 As Double = 0.0
    Dim MaxTime2 As Double = 0.0
    Dim MaxTimeOld3 As Double = 0.0
    Dim MaxTime3 As Double = 0.0

    ' Chart Recorder
    Dim DataTimerInterval As Integer = 5000
    ''' <summary>
    ''' Starts at 0, so a row count taken from any non-empty table is greater than it on the first
    ''' comparison.
    ''' </summary>
    Dim lastProcessedRowCount As Integer = 0
    ''' <summary>
    ''' Declared without an As clause, so this field and IsChartStopped are typed Object and hold a
    ''' boxed Boolean. That compiles only with Option Strict Off, and every read is late bound,
    ''' unlike the typed IsChartPaused further down.
    ''' </summary>
    Public IsChartFrozen = False
    Public IsChartStopped = False ' Variable to track chart state

    Friend MCT4RampUnit As Integer = 0
    Friend MCT4DwellUnit As Integer = 0
    Friend InitialPV1 As String = ""
    Friend InitialPV2 As String = ""

    ''' <summary>
    ''' StartNew both creates and starts the watch, so these four have been running since the field
    ''' initializers ran. Their Elapsed therefore includes the time spent in InitializeComponent and
    ''' any load before first use, unless Restart is called.
    ''' </summary>
    Private StopWatch1 As Stopwatch = Stopwatch.StartNew()
    Private StopWatch2 As Stopwatch = Stopwatch.StartNew()
    Private StopWatch3 As Stopwatch = Stopwatch.StartNew()
    ''' <summary>
    ''' Created with New rather than StartNew, so it stays stopped and Elapsed reads zero until
    ''' Start or Restart is called.
    ''' </summary>
    Friend StopWatch4 As New Stopwatch()
    Friend StopWatch7 As Stopwatch = Stopwatch.StartNew()


    ''' <summary>
    ''' Created with no columns; rows added before any columns exist can carry no values.
    ''' </summary>
    Private DataBuffer As New DataTable  ' DataTable to buffer incoming data

    Private IsDragging As Boolean = False                      ' Flag to check if slider is being dragged
    ''' <summary>
    ''' Friend rather than Private, so other types in the same assembly can read or set this guard.
    ''' If a handler sets it on entry and returns early while it is True, any exit path that leaves
    ''' it set makes every later mouse event return early as well.
    ''' </summary>
    Friend isProcessingMouseMove As Boolean = False ' Reentrancy guard for mouse handlers

    ' Chart Recorder setup
    Dim OldDataRow As String = ""

    'Simulation Error
    Public ErrorFlag As Boolean = False
    Dim Time1 As Integer = 0
    Public FrmCount As Integer = 1
    Public MainCount As Integer = 1
    Private _sessionStarted As Boolean = False

    'Graph PID Setpoint setup
    Dim PlotCount As Double = 0
    ''' <summary>
    ''' Like DataBuffer, this starts as an empty DataTable with no columns or rows.
    ''' </summary>
    Friend StoreDataTable As New DataTable
    Dim DTest1 As Integer = 0
    Dim EvenFlag As Boolean = False

    ' Auto save Data log setup
    Friend AutoSaveElapsedTime As Double = 0

    'Summary variables
    Public SummarySaveFlag As Boolean = False

    Public PausedFlag As Boolean = False
    Public TempValue As String = ""
    ''' <summary>
    ''' An upper bound of 7 gives eight entries, indices 0 to 7, as in AlarmTypes. That matches the
    ''' eight numbered alarm address sets and the eight silence, clear and log flags below, but an
    ''' index of 8 is out of range here.
    ''' </summary>
    Public AlarmName(7) As String
    Public AlarmTypes(7) As Boolean
    Public HB1 As Double = 0d
    Public HB2 As Double = 0d
    Public LB1 As Double = 0d
    Public LB2 As Double = 0d
    Public PV1 As Double = 0d
    Public PV2 As Double = 0d
    Public Setpoint As String = ""   'maps to SP1 in SQL
    ''' <summary>
    ''' RunState and LastRunState both start at 0, so comparing them finds no change until RunState
    ''' is first assigned.
    ''' </summary>
    Public RunState As Integer = 0
    Public LastRunState As Integer = 0
    ''' <summary>
    ''' Starts True, unlike the neighbouring run-control flags, which all start False.
    ''' </summary>
    Public GraphStopFlag As Boolean = True
    Public RemoteStopFlag As Boolean = False
    Public RemotePauseFlag As Boolean = False
    Public StopStartFlag As Boolean = False
    Public FirstTimeFlag As Boolean = False
    Public OneTimeFlag As Boolean = False
    Public ShowGraphPopupFlag As Boolean = False
    Public DiagnosticCode As Integer = 0
    Public DiagnosticCode2 As Integer = 0

    ''' <summary>
    ''' Created empty rather than left Nothing, so Count is 0 and a For Each over it runs zero times
    ''' instead of throwing.
    ''' </summary>
    Public JoinedProfiles As New List(Of String)()

    Public IsChartPaused As Boolean = False
    Private BufferedDataPoints As New List(Of BufferedDataPoint)()

    Private _annotationMode As Boolean = False

    Friend _processDataStore As New ProcessDataStore

    ''' <summary>
    ''' Declared without New. If ProfileTimes is a class this stays Nothing until assigned; if it is
    ''' a structure it holds default field values.
    ''' </summary>
    Dim ProgramTiming As ProfileTimes

    Dim RunEndTime As String = ""               'time program ended and print to report
    Dim RunStartTime As String = ""             'time program was started and print to report
    Friend ProfileCompleted As Integer = 0              'checks if current profile has completed running
    Friend ProfileName As String = ""              'current profile name loaded and running
    Friend DataFile As String = ""
    Dim ProfileModified As String = ""
    Friend OperatorName As String = ""
    Dim Batch As String = ""

    'SQL
    Dim Product1 As String = ""
    Dim Product2 As String = ""
    Friend ProfileDate As String = ""
    Dim OldProfileDate As String = ""
    Friend ChangeFlag As Boolean = False
    Dim LogResetFlag As Boolean = False

    'Graphing
    Public GraphMode As Integer = 0

    Public ReportFlag As Boolean = False
    Dim OneTime As Integer = 0
    Dim MaxReached As Integer = 0
    ''' <summary>
    ''' Both axis limits start at 0, so a range built from them before they are set has zero width.
    ''' </summary>
    Friend MaxYAxisValue As Double = 0d
    Friend MinYAxisValue As Double = 0d

    ' Constant track of previous maxY and minY (for event log writing on axis rescale)
    Dim OldMaxy As Double = 0d
    Dim OldMiny As Double = 0d
    Dim OldMaxx As Double = 0d
    Dim OldMinx As Double = 0d

    'Mouse Tooltips 
    Dim IsMouseOverControl As Boolean
    Dim IsMouseOverControl2 As Boolean
    Public FileReadError As Integer = 0
    Friend NetworkError As Boolean = False
    Friend CommError As Boolean = False

    ''' <summary>
    ''' Its two comma-separated names line up with the two fields that DataRow starts with. Any
    ''' column added to one needs a matching field in the other, or the CSV columns drift apart.
    ''' </summary>
    Friend HeaderRow As String = "Date,Time"
    ''' <summary>
    ''' Evaluated once when the control is constructed, not per reading. Uppercase MM is the month
    ''' and lowercase mm the minutes, so the first field is eight digits, month first, with no
    ''' separators, followed by a comma and a 24-hour time. DateAndTime.TimeOfDay returns a
    ''' DateTime, which is why it accepts a format string.
    ''' </summary>
    Friend DataRow As String = DateTime.Now.ToString("MMddyyyy") & "," & DateAndTime.TimeOfDay.ToString("HH:mm:ss")
    ''' <summary>
    ''' Chr(176) is U+00B0, the degree sign in both Latin-1 and Windows-1252, so both fields read as
    ''' degrees C. Units0 is Public and Units is private; they are separate strings and change
    ''' independently.
    ''' </summary>
    Public Units0 As String = Chr(176) & "C"
    Friend Units As String = Chr(176) & "C"

    Public PauseFlg As Boolean = False      'Used In Data history
    Public BatchOverideFlg As Boolean = False

    Public BatchRowCount As Integer = 0

    Friend CommErrorCount As Integer = 0

    ''' <summary>
    ''' 2768 and 2928 differ by 160, the same stride that separates each loop's register block, as
    ''' with SetPoint1Addr 2782 and SetPoint2Addr 2942.
    ''' </summary>
    Friend OpenLoopAddr1 As Integer = 2768
    Friend OpenLoopAddr2 As Integer = 2928
    Friend OpenLoopAddr3 As Integer = 3038       'replaces 3038 for output 1 & 2
    Friend OpenLoopAddr4 As Integer = 3248       'replaces 3038 for output 1 & 2

    Friend OpenLoopAlarm1 As Boolean = False     '634
    Friend OpenLoopAlarm2 As Boolean = False     '644
    Friend OpenLoopAlarm3 As Boolean = False     '654
    Friend OpenLoopAlarm4 As Boolean = False     '674

    Friend OpenLoopAlarmEnable1 As Boolean = False     '636
    Friend OpenLoopAlarmEnable2 As Boolean = False     '646
    Friend OpenLoopAlarmEnable3 As Boolean = False     '656
    Friend OpenLoopAlarmEnable4 As Boolean = False     '676

    Friend ProfileUsed As Boolean = False
    Friend SetpointTemperature As String = ""
    Friend SetpointTemperature2 As String = ""
    Dim Length10 As String = ""
    Dim TempHeatPwr As String = ""
    Dim Length11 As String = ""
    Dim TempCoolPwr As String = ""
    Dim Length12 As String = ""
    Dim HumHeatPwr As String = ""
    Dim Length13 As String = ""
    Dim HumCoolPwr As String = ""
    Dim Length14 As String = ""
    Dim Limit1 As String = ""
    Dim Length15 As String = ""
    Dim Limit2 As String = ""
    Dim Pwr3 As String = ""
    Dim CoolPwr3 As String = ""
    Dim Pwr4 As String = ""
    Dim CoolPwr4 As String = ""

    Dim Setpoint1 As String = ""
    Dim Setpoint2 As String = ""
    Dim Setpoint3 As String = ""
    Dim Setpoint4 As String = ""

    Dim CurrentSP1 As String = ""
    Dim CurrentSP2 As String = ""
    Dim CurrentSP3 As String = ""
    Dim CurrentSP4 As String = ""

    'Used In DataLog
    Dim BandHigh As Double = 1.0
    ''' <summary>
    ''' BandHigh and BandLow, like BandHigh2 and BandLow2 below, start at 1.0 rather than 0, while
    ''' their text forms start empty. Nothing here keeps the numeric and text fields in step.
    ''' </summary>
    Friend BandLow As Double = 1.0
    Dim ParsedSetpoint As Double = 0.0
    Friend BandHighTxt As String = ""
    Dim BandLowTxt As String = ""

    Dim MaxXAxisIndex As Integer = 0
    Dim MinXAxisIndex As Integer = 0

    ' Used for Cascade
    Dim BandHigh2 As Double = 1.0
    Friend BandLow2 As Double = 1.0
    Dim ParsedSetpoint2 As Double = 0.0
    Friend BandHighTxt2 As String = ""
    Dim BandLowTxt2 As String = ""

    Friend Cascade1Used As Boolean = False
    Friend Cascade2Used As Boolean = False

    ''' <summary>
    ''' Twenty-four readings named by group 1 to 6 and input 1 to 4, the same naming as
    ''' AnalogInAddr11 through AnalogInAddr64 further down.
    ''' </summary>
    Dim AinValue11 As Double = 0d
    Dim AinValue12 As Double = 0d
    Dim AinValue13 As Double = 0d
    Dim AinValue14 As Double = 0d
    Dim AinValue21 As Double = 0d
    Dim AinValue22 As Double = 0d
    Dim AinValue23 As Double = 0d
    Dim AinValue24 As Double = 0d
    Dim AinValue31 As Double = 0d
    Dim AinValue32 As Double = 0d
    Dim AinValue33 As Double = 0d
    Dim AinValue34 As Double = 0d
    Dim AinValue41 As Double = 0d
    Dim AinValue42 As Double = 0d
    Dim AinValue43 As Double = 0d
    Dim AinValue44 As Double = 0d
    Dim AinValue51 As Double = 0d
    Dim AinValue52 As Double = 0d
    Dim AinValue53 As Double = 0d
    Dim AinValue54 As Double = 0d
    Dim AinValue61 As Double = 0d
    Dim AinValue62 As Double = 0d
    Dim AinValue63 As Double = 0d
    Dim AinValue64 As Double = 0d

    'Data logging
    Public AutoSaveFlag As Boolean = False        'Auto save enabled
    Dim DataPointInterval As Integer = 100      '10s per point
    ''' <summary>
    ''' Single rather than Integer, but Single represents every whole number up to 16777216 exactly,
    ''' so a row count compared with 50000.0 is compared exactly.
    ''' </summary>
    Dim MaxPoints As Single = 50000.0           'Number Of data lines to start new log file
    Friend HighAlarmClearFlg1 As Boolean = False
    Friend HighAlarmClearFlg2 As Boolean = False
    Friend HighAlarmClearFlg3 As Boolean = False
    Friend HighAlarmClearFlg4 As Boolean = False
    Friend HighAlarmClearFlg5 As Boolean = False
    Friend HighAlarmClearFlg6 As Boolean = False
    Friend HighAlarmClearFlg7 As Boolean = False
    Friend HighAlarmClearFlg8 As Boolean = False

    Friend LowAlarmClearFlg1 As Boolean = False
    Friend LowAlarmClearFlg2 As Boolean = False
    Friend LowAlarmClearFlg3 As Boolean = False
    Friend LowAlarmClearFlg4 As Boolean = False
    Friend LowAlarmClearFlg5 As Boolean = False
    Friend LowAlarmClearFlg6 As Boolean = False
    Friend LowAlarmClearFlg7 As Boolean = False
    Friend LowAlarmClearFlg8 As Boolean = False

    'DataLog error checking
    Dim LogHighAlarmFlg1 As Boolean = False
    Dim LogHighAlarmFlg2 As Boolean = False
    Dim LogHighAlarmFlg3 As Boolean = False
    Dim LogHighAlarmFlg4 As Boolean = False
    Dim LogHighAlarmFlg5 As Boolean = False
    Dim LogHighAlarmFlg6 As Boolean = False
    Dim LogHighAlarmFlg7 As Boolean = False
    Dim LogHighAlarmFlg8 As Boolean = False

    Dim LogLowAlarmFlg1 As Boolean = False
    Dim LogLowAlarmFlg2 As Boolean = False
    Dim LogLowAlarmFlg3 As Boolean = False
    Dim LogLowAlarmFlg4 As Boolean = False
    Dim LogLowAlarmFlg5 As Boolean = False
    Dim LogLowAlarmFlg6 As Boolean = False
    Dim LogLowAlarmFlg7 As Boolean = False
    Dim LogLowAlarmFlg8 As Boolean = False

    ''' <summary>
    ''' Like the clear and log flags above, all eight silence flags start False and are numbered 1
    ''' to 8. Being separate fields, they cannot be indexed in a loop the way AlarmName can.
    ''' </summary>
    Friend AlarmSilence1 As Boolean = False
    Dim AlarmSilence2 As Boolean = False
    Dim AlarmSilence3 As Boolean = False
    Dim AlarmSilence4 As Boolean = False
    Dim AlarmSilence5 As Boolean = False
    Dim AlarmSilence6 As Boolean = False
    Dim AlarmSilence7 As Boolean = False
    Dim AlarmSilence8 As Boolean = False

    'Chart
    Dim ChartInterval As Integer = 500          'Chart read data interval in milliseconds

    'Profile Join
    Friend JoinProfileStart As Boolean = False     'Check if First Join Profile running
    Friend NextProfile As String = ""              'File name of next profile to run


    Friend Filename As String = ""
    ''' <summary>
    ''' Both paths are built once at construction from Application.StartupPath, the folder holding
    ''' the executable. StartupPath carries no trailing separator, which is why the backslash is
    ''' written here, and the two names differ only in their ending.
    ''' </summary>
    Friend strFileToEncrypt As String = Application.StartupPath & "\DataLog1.csv"
    Friend strFileToDecrypt As String = Application.StartupPath & "\DataLog1_csv.encrypt"
    ''Used in DataLog
    Friend DataLogFile As String = ""
    Dim DataLogFileAuto As String = ""
    Public UserValueFlag As Boolean = False

    Friend FolderPath As String = ""
    Friend FileName2 As String = ""
    Friend FullPath As String = ""
    Friend BackupPath As String = ""

    'Summary variables
    Friend PVMax1 As Double = -100000.0
    ''' <summary>
    ''' All eight maxima start at -100000.0 and all eight minima at 1000000.0. A first reading of
    ''' 25.0 is above the first seed and below the second, so it would take both places. The minima
    ''' here start ten times higher than the 100000.0 minimum seeds in the cascade fields below.
    ''' </summary>
    Dim PVMax2 As Double = -100000.0
    Dim PVMax3 As Double = -100000.0
    Friend PVMax4 As Double = -100000.0
    Friend PVMax5 As Double = -100000.0
    Friend PVMax6 As Double = -100000.0
    Dim PVMax7 As Double = -100000.0
    Dim PVMax8 As Double = -100000.0
    Friend PVMin1 As Double = 1000000.0
    Dim PVMin2 As Double = 1000000.0
    Dim PVMin3 As Double = 1000000.0
    Friend PVMin4 As Double = 1000000.0
    Friend PVMin5 As Double = 1000000.0
    Friend PVMin6 As Double = 1000000.0
    Dim PVMin7 As Double = 1000000.0
    Dim PVMin8 As Double = 1000000.0

    'Cascade 
    Dim StepAvgDataError As Double = 0d
    Dim StepStdDevError As Double = 0d
    Dim PVStdDevError As Double = 0d
    ''' <summary>
    ''' Maximum seeds are -100000.0 and minimum seeds 100000.0, symmetric about zero, unlike the
    ''' summary minima above.
    ''' </summary>
    Dim StepMaxOutPVError As Double = -100000.0
    Dim StepMinOutPVError As Double = 100000.0
    Dim StepMaxInPVError As Double = -100000.0
    Dim StepMinInPVError As Double = 100000.0
    Dim StepMaxPVOuter As Double = -100000.0
    Dim StepMinPVOuter As Double = 100000.0
    Dim StepMaxPVInner As Double = -100000.0
    Dim StepMinPVInner As Double = 100000.0

    'Cascade 2
    Dim StepAvgDataError2 As Double = 0d
    Dim StepStdDevError2 As Double = 0d
    Dim PVStdDevError2 As Double = 0d
    ''' <summary>
    ''' The same seeds as the first cascade set, kept in separate fields so the two cascades
    ''' accumulate independently.
    ''' </summary>
    Dim StepMaxOutPVError2 As Double = -100000.0
    Dim StepMinOutPVError2 As Double = 100000.0
    Dim StepMaxInPVError2 As Double = -100000.0
    Dim StepMinInPVError2 As Double = 100000.0
    Dim StepMaxPVOuter2 As Double = -100000.0
    Dim StepMinPVOuter2 As Double = 100000.0
    Dim StepMaxPVInner2 As Double = -100000.0
    Dim StepMinPVInner2 As Double = 100000.0

    'Reporting 
    Dim TempStep As String = "0"
    Friend EventFlag As Boolean = False
    Dim TimeFlag As Boolean = False
    Friend LastStep As Boolean = False
    Dim ResetFlag As Boolean = False
    Friend ResetFlag2 As Boolean = False
    Dim FalseStepCount As Integer = 0
    Friend AxisRecalcFlag As Boolean = False
    ''' <summary>
    ''' Profile-wide extremes for outer and inner PV, seeded like the per-step ones: maxima at
    ''' -100000.0 and minima at 100000.0.
    ''' </summary>
    Dim MaxPVOuter As Double = -100000.0
    Dim MinPVOuter As Double = 100000.0
    Dim MaxPVInner As Double = -100000.0
    Dim MinPVInner As Double = 100000.0

    'Cascade 2
    Dim MaxPVOuter2 As Double = -100000.0
    Dim MinPVOuter2 As Double = 100000.0
    Dim MaxPVInner2 As Double = -100000.0
    Dim MinPVInner2 As Double = 100000.0

    ''' <summary>
    ''' An empty DataTable with no columns, like the other tables created with New here.
    ''' </summary>
    Friend SummaryStepData As New DataTable

    Dim StepDataPts As Integer = 0
    ''' <summary>
    ''' Holds the text "1", while ProfileStepNumber below is the Integer 1. They are separate fields
    ''' and nothing here links them.
    ''' </summary>
    Dim StepCurrentNum As String = "1"
    Dim StepCurrentType As String = ""
    Dim StepEventTrigger As Integer = 0
    Friend ToleranceUsed As Boolean = False
    Friend ToleranceAlarm As Integer = 0
    Friend ToleranceAlarm2 As Integer = 0
    Dim ToleranceAlmHigh1 As Double = 0.0
    Dim ToleranceAlmLow1 As Double = 0.0
    Dim ToleranceAlmHigh2 As Double = 0.0
    Dim ToleranceAlmLow2 As Double = 0.0
    Dim ProfileStartFlag As Boolean = False
    Friend ProfileRunFlag As Boolean = False
    Friend BatchTrendFlag As Boolean = False
    Dim AutoStartStep As Boolean = False

    ''' <summary>
    ''' Bounds on two-dimensional arrays are inclusive, so (50, 16) gives 51 rows by 17 columns, 867
    ''' strings, all Nothing until filled. StepsEvent2 is 51 by 19 and StepsTime 51 by 13, both
    ''' strings, while StepsRate is 51 by 11 Doubles starting at 0.0.
    ''' </summary>
    Friend StepsEvent(50, 16) As String
    Dim StepsEvent2(50, 18) As String    'Cascade Event Array
    Friend StepsRate(50, 10) As Double
    Friend StepsTime(50, 12) As String

    Friend ProfileStepNumber As Integer = 1                    'current step information
    Friend ProfileStepNumber2 As Integer = 0                   'portion of filled step data
    ''' <summary>
    ''' ProfileCount starts at 1 and ProfileEndCount at 100; both are plain Integers with no link to
    ''' the array bounds above.
    ''' </summary>
    Dim ProfileCount As Integer = 1
    Friend ProfileEndCount As Integer = 100
    Friend FillArrayFlag As Boolean = False
    Dim StepFilledFlag As Boolean = False
    Friend FillArrayFlag2 As Boolean = False
    Dim StepFilledFlag2 As Boolean = False
    Friend ShowGraphFlag As Boolean = False
    Friend ShowGraphFlag2 As Boolean = False
    Friend ShowGraphFlag3 As Boolean = False

    'Analog		
    Dim ActiveProfile As Integer = 0                        'Current profile that is currently or is next being run (4Tw get active profile)
    Friend ActiveStepNum As Integer = 0                        '4Tw step  profile is currently about to run or running (500, current step is not valid yet)
    Dim ProfileStepCount As Integer = 0                     'Current number of 4Tw steps in profile (script Or Commander)

    ' Old Temp storage 1 and 2 variables
    Friend LastTempRead As Double = 0d
    ''' <summary>
    ''' These and their F4LastTempRead counterparts start at 0.0, so a difference taken against any
    ''' of them before it is set equals the new reading itself.
    ''' </summary>
    Friend LastTempRead2 As Double = 0d

    Friend F4LastTempRead As Double = 0d
    Friend F4LastTempRead2 As Double = 0d

    Friend ActiveProfileName As String = ""

    Friend F4Channels As Integer = 0
    Friend ControlMode1 As String = ""
    Friend ControlMode2 As String = ""
    Friend ControlMode3 As String = ""
    Friend ControlMode4 As String = ""

    Friend SingleSP1 As Boolean = False
    Friend SingleSP2 As Boolean = False
    ''' <summary>
    ''' Inclusive bounds give 51 rows by 64 columns, 3264 strings. PMStepsAll below is 40 by 22, 880
    ''' strings.
    ''' </summary>
    Friend F4StepsAll(50, 63) As String
    Friend PMStepsAll(39, 21) As String

    Public PMProfileError As Boolean = False
    Dim PMProfileNumber As Integer = 0
    Friend DataLogHaltFlag As Boolean = False
    ''' <summary>
    ''' Forty slots, 0 to 39, the same count as ProfileTable1 through ProfileTable40 and as the
    ''' forty ProfileNameAddr fields.
    ''' </summary>
    Friend ProfileNameArray(39) As String

    Friend F4ProfileIsZero As Boolean = False
    Friend F4ProfileLoaded As Boolean = False

    Public OperaterID As String = ""
    Public ProductID As String = ""
    Public ProductID2 As String = ""

    Public BatchID As String = ""
    Public UserNotes As String = ""
    Public UserNotes2 As String = ""
    Public ProfileID As String = ""
    Public UnloadID As String = ""
    Public Parameter0 As String = ""
    Public Parameter1 As String = ""
    Public Parameter2 As String = ""
    Public Parameter3 As String = ""
    Public Parameter4 As String = ""
    Public Parameter5 As String = ""

    Public ProductMapFlag As Boolean = False

    'Tolerance Alarms
    Friend HighTol1 As String = "0"        'range 0-50000   '20:2210
    ''' <summary>
    ''' Stored as text, so a check against the 0 to 50000 range needs a numeric conversion first.
    ''' </summary>
    Friend LowTol1 As String = "0"         'range 0-50000   '20:2212
    Friend HighTol2 As String = "0"        'range 0-50000   '20:2234
    Friend LowTol2 As String = "0"         'range 0-50000   '20:2236

    ''' <summary>
    ''' Each of the six arrays holds 13 Doubles, indices 0 to 12, and each has its own AnalogError
    ''' counter below.
    ''' </summary>
    Dim Analog1(12) As Double
    Dim Analog2(12) As Double
    Dim Analog3(12) As Double
    Dim Analog4(12) As Double
    Dim Analog5(12) As Double
    Dim Analog6(12) As Double

    Friend AnalogError1 As Integer = 0
    Friend AnalogError2 As Integer = 0
    Friend AnalogError3 As Integer = 0
    Friend AnalogError4 As Integer = 0
    Friend AnalogError5 As Integer = 0
    Friend AnalogError6 As Integer = 0

    ''' <summary>
    ''' One index shared by all six Analog arrays. With an upper bound of 12 its valid values are 0
    ''' through 12, and 13 is out of range.
    ''' </summary>
    Dim AnalogIndex1 As Integer = 0


    'Variables Add WELVIMEX
    Dim Variable1(12) As Double
    ''' <summary>
    ''' Like Variable1, each of the twenty-four Variable arrays holds 13 Doubles, indices 0 to 12.
    ''' </summary>
    Dim Variable2(12) As Double
    Dim Variable3(12) As Double
    Dim Variable4(12) As Double
    Dim Variable5(12) As Double
    Dim Variable6(12) As Double
    Dim Variable7(12) As Double
    Dim Variable8(12) As Double
    Dim Variable9(12) As Double
    Dim Variable10(12) As Double
    Dim Variable11(12) As Double
    Dim Variable12(12) As Double
    Dim Variable13(12) As Double
    Dim Variable14(12) As Double
    Dim Variable15(12) As Double
    Dim Variable16(12) As Double
    Dim Variable17(12) As Double
    Dim Variable18(12) As Double
    Dim Variable19(12) As Double
    Dim Variable20(12) As Double
    Dim Variable21(12) As Double
    Dim Variable22(12) As Double
    Dim Variable23(12) As Double
    Dim Variable24(12) As Double
    Dim VariableIndex1 As Integer = 0

    ''' <summary>
    ''' Thirteen DateTimes, the same positions as each Variable array. Each element defaults to
    ''' DateTime.MinValue until written.
    ''' </summary>
    Dim VarTimeArray(12) As DateTime

    Friend LowToleranceAlarm1 As Boolean = False
    Friend HighToleranceAlarm1 As Boolean = False
    Friend LowToleranceAlarm2 As Boolean = False
    Friend HighToleranceAlarm2 As Boolean = False

    Dim LowToleranceMsg1 As String = ""
    Dim HighToleranceMsg1 As String = ""
    Dim LowToleranceMsg2 As String = ""
    Dim HighToleranceMsg2 As String = ""

    Dim ZoneLabel1 As String = ""
    Dim ZoneLabel2 As String = ""

    ''' <summary>
    ''' The divisors start at 1 rather than 0, so a value divided by one before it is read from the
    ''' controller comes out unchanged.
    ''' </summary>
    Friend F4Divisor1 As Integer = 1
    Friend F4Divisor2 As Integer = 1
    Friend F4Divisor3 As Integer = 1

    Friend F4AlarmDivisor1 As Integer = 1
    Friend F4AlarmDivisor2 As Integer = 1

    Friend F4Alarm1Source As Integer = 0
    Friend F4Alarm2Source As Integer = 0

    Friend SQLFlag As Boolean = False

    '4T
    Friend SingleSetpointEnabled1 As Boolean = False
    Friend SingleSetpointEnabled2 As Boolean = False
    Friend RampEnabled1 As Boolean = False
    Friend RampEnabled2 As Boolean = False
    Friend RampEnabled3 As Boolean = False
    Friend RampEnabled4 As Boolean = False

    Friend EventNotFound As Boolean = True
    Public SQLDataTable As DataTable = New DataTable   'Rows retrieved from SQL

    Dim MCT4Config As Integer = 0

    ''' <summary>
    ''' Also typed Object for lack of an As clause, holding a boxed Integer. ProfileDataStartAddr
    ''' below holds 16588, the same number as ActiveProfileAddr.
    ''' </summary>
    Public CurrentProfileAddr = 18566

    Public ProfileDataStartAddr = 16588

    ''' <summary>
    ''' Forty fields, each set by its own CreateProfile.DataTable() call during construction, so all
    ''' forty calls run before InitializeComponent. Because the tables are separate numbered fields,
    ''' code that walks all forty has to name each one.
    ''' </summary>
    Friend ProfileTable1 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable2 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable3 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable4 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable5 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable6 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable7 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable8 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable9 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable10 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable11 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable12 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable13 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable14 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable15 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable16 As DataTable = CreateProfile.DataTable()

    Friend ProfileTable17 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable18 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable19 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable20 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable21 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable22 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable23 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable24 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable25 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable26 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable27 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable28 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable29 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable30 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable31 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable32 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable33 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable34 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable35 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable36 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable37 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable38 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable39 As DataTable = CreateProfile.DataTable()
    Friend ProfileTable40 As DataTable = CreateProfile.DataTable()

    Friend PIDSetCrsOvrTypeAddr As Integer = 2826    '20:2842
    Friend PIDSetCrsOvrAddr As Integer = 2828        '20:2844
    Friend PIDSetActiveAddr As Integer = 2836        '20:2860    readonly
    ''' <summary>
    ''' Holds the same number as IntAddr1 below. They are separate fields, so changing one leaves
    ''' the other at 2736.
    ''' </summary>
    Friend Int1Addr As Integer = 2736
    Friend HPB2Addr As Integer = 2838     '20:2862 for setting up integrator, derivative, heat power b for pid sets 2-4
    Friend PidSetNumAddr As Integer = 2870      'Pidset number for page 20

    ''' <summary>
    ''' Holds 4066, the same number as CascadeInnerCtrAddr1 further down; the two fields are
    ''' independent.
    ''' </summary>
    Friend Cascade1InnerAddr As Integer = 4066       'Cascade 1 inner pid control mode
    Friend Cascade1OuterAddr As Integer = 4118       'Cascade 1 outer pid control mode
    Friend CascadeCrossOvrTypeAddr As Integer = 4116   '20:3516 for setting up cross over method for cascade outer
    Friend CascadePidSetNumAddr As Integer = 4172     'Pidset number for page 21
    Friend CascadeActiveAddr As Integer = 4202     '20:3558          20:3628

    'PID and Cascade WELVIMEX Variables
    Public WELVIMEXPidSets1(19) As Double
    ''' <summary>
    ''' Each of the four PID set arrays has 20 Doubles, indices 0 to 19. The cascade outer array has
    ''' 24 and the inner array 20.
    ''' </summary>
    Public WELVIMEXPidSets2(19) As Double
    Public WELVIMEXPidSets3(19) As Double
    Public WELVIMEXPidSets4(19) As Double

    Public CasWELVIMEXPidSetsOut1(23) As Double
    Public CasWELVIMEXPidSetsIn1(19) As Double

    'Pid Set A-B Addresses
    Public CrossOvrType1(3) As Integer
    ''' <summary>
    ''' Four entries, indices 0 to 3, as in CrossOvrType1, PIDSetsTotal1 and the four
    ''' PIDSetCrsOverValue arrays.
    ''' </summary>
    Public PidSetActive1(3) As Integer
    Public PIDSetsTotal1(3) As Integer
    Public PIDSetCrsOverValue1(3) As Double
    Public PIDSetCrsOverValue2(3) As Double
    Public PIDSetCrsOverValue3(3) As Double
    Public PIDSetCrsOverValue4(3) As Double

    ''' <summary>
    ''' Each B address sits 50 above its A address: 500 to 550, 2500 to 2550, and 2600 to 2650.
    ''' </summary>
    Friend PB1AAddr1 As Integer = 500              'HEAT PB  SET A SET 1
    Friend PB1BAddr1 As Integer = 550              'HEAT PB TEMP SET B SET 1
    Friend PB1AAddr2 As Integer = 2500             'HEAT PB SET A SET 2
    Friend PB1BAddr2 As Integer = 2550             'HEAT PB SET B SET 2
    Friend PB1AAddr3 As Integer = 2600             'HEAT PB SET A SET 3
    Friend PB1BAddr3 As Integer = 2650             'HEAT PB SET B SET 3
    Friend PIDUnitsAddr As Integer = 900             'PID UNITS, TEMP, % OR PRESSURE UNITS 79 or 82 IF PRESSURE
    ''' <summary>
    ''' Holds 1328, the same number as UnitsAddr further down.
    ''' </summary>
    Friend PIDF4TUnitsAddr As Integer = 1328
    Public PIDUnits As Integer = 0
    Public TempUnits As Integer = 0
    'Temp 4 Decimals
    Public DecString1 As String = "F1"
    ''' <summary>
    ''' F1 is the .NET fixed-point format with one decimal, so 123.456 formats as 123.5 and 20 as
    ''' 20.0.
    ''' </summary>
    Public DecString2 As String = "F1"

    '4Twin Pid Variables
    Public PidSet1A1(7) As Integer
    ''' <summary>
    ''' Thirty arrays named by set 1 to 3, half A or B, and 1 to 5, each with eight Integers,
    ''' indices 0 to 7. Being separate fields, they cannot be looped over by number.
    ''' </summary>
    Public PidSet1A2(7) As Integer
    Public PidSet1A3(7) As Integer
    Public PidSet1A4(7) As Integer
    Public PidSet1A5(7) As Integer

    Public PidSet1B1(7) As Integer
    Public PidSet1B2(7) As Integer
    Public PidSet1B3(7) As Integer
    Public PidSet1B4(7) As Integer
    Public PidSet1B5(7) As Integer

    Public PidSet2A1(7) As Integer
    Public PidSet2A2(7) As Integer
    Public PidSet2A3(7) As Integer
    Public PidSet2A4(7) As Integer
    Public PidSet2A5(7) As Integer

    Public PidSet2B1(7) As Integer
    Public PidSet2B2(7) As Integer
    Public PidSet2B3(7) As Integer
    Public PidSet2B4(7) As Integer
    Public PidSet2B5(7) As Integer

    Public PidSet3A1(7) As Integer
    Public PidSet3A2(7) As Integer
    Public PidSet3A3(7) As Integer
    Public PidSet3A4(7) As Integer
    Public PidSet3A5(7) As Integer

    Public PidSet3B1(7) As Integer
    Public PidSet3B2(7) As Integer
    Public PidSet3B3(7) As Integer
    Public PidSet3B4(7) As Integer
    Public PidSet3B5(7) As Integer

    Public ModelNumber As String = ""
    Public SoftwareRev As String = ""
    Public SerialNumber As String = ""
    Public DateofMan As String = ""
    Public PVSource1 As String = ""
    Public PVSource2 As String = ""
    Public PVSource3 As String = ""
    Public PVSource4 As String = ""
    Public PVUnits1 As String = ""
    Public PVUnits2 As String = ""
    Public PVUnits3 As String = ""
    Public PVUnits4 As String = ""
    Public PVType1 As String = ""
    Public PVType2 As String = ""
    Public PVType3 As String = ""
    Public PVType4 As String = ""
    Public F4InputType1 As String = ""
    Public F4InputType2 As String = ""
    Public F4InputType3 As String = ""
    '4Twin stuff
    Public BatchInfo As New DataTable

    ''' <summary>
    ''' Loop register blocks repeat every 160, so loop n's address is loop 1's address plus 160 × (n
    ''' − 1). This holds for the setpoint, current setpoint, manual power, control action, ramp,
    ''' heat and cool power, mode, active mode, Int, Der, PB, dead band, autotune and Integral3x
    ''' addresses. For example, RampRateAddr3 = 2798 + 320 = 3118.
    ''' </summary>
    Friend SetPoint1Addr As Integer = 2782
    Friend SetPoint2Addr As Integer = 2942
    '4Tw do not read from 2942...it is not correct
    Friend SetPoint3Addr As Integer = 3102         'Old Addr 3062
    Friend SetPoint4Addr As Integer = 3262         'Old Addr 3022
    ''' <summary>
    ''' Loop 1's block runs from Mode1Addr at 2730 up to CurrentSP1Addr at 2880, just below loop 2's
    ''' first register at 2890, which is 2730 + 160.
    ''' </summary>
    Friend CurrentSP1Addr As Integer = 2880        ' chD PV Output sub 0 for step 1 not active
    Friend CurrentSP2Addr As Integer = 3040        '4Tw current Setpoint in profile
    Friend CurrentSP3Addr As Integer = 3200         'chD PV Output sub 0 for step 1 not active
    Friend CurrentSP4Addr As Integer = 3360         'chD PV Output sub 0 for step 1 not active
    Friend ManualPwrAddr1 As Integer = 2784        '3036
    Friend ManualPwrAddr2 As Integer = 2944     '  3066
    Friend ManualPwrAddr3 As Integer = 3104      '  3096   (x  4024 pid ctr 1)
    Friend ManualPwrAddr4 As Integer = 3264      '  3126
    Friend ControlActionAddr1 As Integer = 2816    '20:1888,  100xx is render address, b actual modbus address where modbus address =2816, which is ctrl action 1. 
    Friend ControlActionAddr2 As Integer = 2976    '4104 resides on page 21   '3304               '20:0512
    Friend ControlActionAddr3 As Integer = 3136    '21:0706                      active on
    Friend ControlActionAddr4 As Integer = 3296    '21:0848                      active on
    '01/30/2020 Control mode reads horribly...pressing page next 20 different modes shows up
    'Apparently these values are not updated when switching the control mode and exiting to the previous menu.
    Friend CascadeControlActionAddr1 As Integer = 4014     ' 21:3488'4014  'int
    ''' <summary>
    ''' 4214 is 4014 + 200, the same stride that separates every first-cascade address from its
    ''' second-cascade twin.
    ''' </summary>
    Friend CascadeControlActionAddr2 As Integer = 4214
    Friend RampActionAddr1 As Integer = 2794       '20:1890
    Friend RampActionAddr2 As Integer = 2954       '20:2530        active rate if
    Friend RampActionAddr3 As Integer = 3114       '21:0674        
    Friend RampActionAddr4 As Integer = 3274       '21:0816
    Friend RampScaleAddr1 As Integer = 2796        '20:1892
    Friend RampScaleAddr2 As Integer = 2956        '20:2532
    Friend RampScaleAddr3 As Integer = 3116        '21:0676
    Friend RampScaleAddr4 As Integer = 3276        '21:0818
    Friend RampRateAddr1 As Integer = 2798         '20:1894
    Friend RampRateAddr2 As Integer = 2958         '20:2534
    Friend RampRateAddr3 As Integer = 3118         '21:0678
    Friend RampRateAddr4 As Integer = 3278         '21:0820
    Dim RampRatesAddr As Integer = 16760       ' used for all four zones at 22:1320.
    ''' <summary>
    ''' The digital addresses step by 12: 201, 213, 225 and 237.
    ''' </summary>
    Friend DigitalAddr1 As Integer = 201           '100+
    Friend DigitalAddr2 As Integer = 213
    Friend DigitalAddr3 As Integer = 225
    Friend DigitalAddr4 As Integer = 237
    Friend HeatPower1Addr As Integer = 2804          'PUT AFTER ENGAGING AUTOTUNE, sp BEFORE autotune OR LOOP
    Friend HeatPower2Addr As Integer = 2964
    Friend HeatPower3Addr As Integer = 3124
    Friend HeatPower4Addr As Integer = 3284
    Friend CoolPower1Addr As Integer = 2806
    Friend CoolPower2Addr As Integer = 2966
    Friend CoolPower3Addr As Integer = 3126
    Friend CoolPower4Addr As Integer = 3286
    Friend Mode1Addr As Integer = 2730      '20:2730    'third page                                   EVERY PWR CHANGE, MODE CHANGE TO PR  MORE INFO FROM TOP, HEAT RAMP RATE AND COOL RAMP RATE FOR MORE RESPONSIVE
    'then AT,A,MAN,PR
    Friend Mode2Addr As Integer = 2890
    Friend Mode3Addr As Integer = 3050
    Friend Mode4Addr As Integer = 3210
    Friend Integral31 As Integer = 2850    '20:2850 of integrator....must be before second or third pass of pid auto tune
    Friend Integral32 As Integer = 3010    '20:3010 or integrator....must be before second or third pass of pid auto tune
    Friend Integral33 As Integer = 3170    '20:3170 or integrator....must be before second or third pass of pid auto tune
    Friend Integral34 As Integer = 3330    '20:3330 or integrator....must be before second or third pass of pid auto tune

    Friend Mode1ActiveAddr As Integer = 2814  ' Active Control  Mode  1 21:3420 3418. 3484...21:3628. 100xx is rndr address. b actual modbus address
    Friend Mode2ActiveAddr As Integer = 2974
    Friend Mode3ActiveAddr As Integer = 3134
    Friend Mode4ActiveAddr As Integer = 3294
    ''' <summary>
    ''' Low limit at 11544, high at 11546, status at 11550 and clear at 11566. The loop-2 fields
    ''' below hold these same four numbers.
    ''' </summary>
    Friend HiLimitTempAddr As Integer = 11546
    Friend LowLimitTempAddr As Integer = 11544
    Friend ClearLimitAddr As Integer = 11566
    Friend LimitStatusAddr As Integer = 11550
    'Page 19 Control Loop 2
    Friend HiLimitTempAddr2 As Integer = 11546
    Friend LowLimitTempAddr2 As Integer = 11544
    Friend ClearLimitAddr2 As Integer = 11566
    Friend LimitStatusAddr2 As Integer = 11550

    ''' <summary>
    ''' Each alarm's registers repeat every 100. Within one alarm, type is at the base, high at +4,
    ''' low at +6 and status at +26, so alarm 3 has type 1530, high 1534, low 1536 and status 1556.
    ''' </summary>
    Friend AlarmStatus1Addr As Integer = 1356
    Friend AlarmStatus2Addr As Integer = 1456    '16:0112
    Friend AlarmStatus3Addr As Integer = 1556    '16:0212
    Friend AlarmStatus4Addr As Integer = 1656    '16:0312
    Friend AlarmStatus5Addr As Integer = 1756    '16:0412
    Friend AlarmStatus6Addr As Integer = 1856    '16:0512
    Friend AlarmStatus7Addr As Integer = 1956    '16:0612
    Friend AlarmStatus8Addr As Integer = 2056    '16:0712

    'alarm addresses
    Friend LowAlarm1Addr As Integer = 1336       '16:0012 and 18:1012
    Friend LowAlarm2Addr As Integer = 1436       '16:0112 and 18:1111
    Friend LowAlarm3Addr As Integer = 1536       '16:0212 and 18:1210
    Friend LowAlarm4Addr As Integer = 1636       '16:0312 and 18:1310
    Dim LowAlarm5Addr As Integer = 1736       '16:0412 and 18:1410
    Dim LowAlarm6Addr As Integer = 1836       '16:0512 and 18:1510
    Dim LowAlarm7Addr As Integer = 1936       '16:0612 and 18:1610
    Dim LowAlarm8Addr As Integer = 2036       '16:0712 and 18:1710
    Friend HighAlarm1Addr As Integer = 1334      '16:0012 and 18:1011
    Friend HighAlarm2Addr As Integer = 1434      '16:0112 and 18:1110
    Friend HighAlarm3Addr As Integer = 1534      '16:0212 and 18:1210
    Friend HighAlarm4Addr As Integer = 1634      '16:0312 and 18:1310
    Friend HighAlarm5Addr As Integer = 1734      '16:0412 and 18:1410
    Friend HighAlarm6Addr As Integer = 1834      '16:0512 and 18:1510
    Friend HighAlarm7Addr As Integer = 1934      '16:0612 and 18:1610
    Friend HighAlarm8Addr As Integer = 2034      '16:0712 and 18:1710
    Dim AlarmType1Addr As Integer = 1330      '16:0012 and 18:1012
    Dim AlarmType2Addr As Integer = 1430      '16:0112 and 18:1111
    Dim AlarmType3Addr As Integer = 1530      '16:0212 and 18:1210
    Dim AlarmType4Addr As Integer = 1630      '16:0312 and 18:1310
    Dim AlarmType5Addr As Integer = 1730      '16:0412 and 18:1410
    Dim AlarmType6Addr As Integer = 1830      '16:0512 and 18:1510
    Dim AlarmType7Addr As Integer = 1930      '16:0612 and 18:1610
    Dim AlarmType8Addr As Integer = 2030      '16:0712 and 18:1710
    'profile addresses
    Friend Event1Addr As Integer = 16594       '22:1106
    ''' <summary>
    ''' Events 1 to 4 sit 2 apart from 16594 to 16600, and events 5 to 8 sit 2 apart from 16822 to
    ''' 16828. Event n is therefore not a fixed offset from Event1Addr across the two groups.
    ''' </summary>
    Friend Event2Addr As Integer = 16596       '22:1107
    Friend Event3Addr As Integer = 16598       '22:1108 
    Friend Event4Addr As Integer = 16600       '22:1109
    Friend Event5Addr As Integer = 16822       '23:0189
    Friend Event6Addr As Integer = 16824       '23:0190
    Friend Event7Addr As Integer = 16826       '23:0191
    Friend Event8Addr As Integer = 16828       '23:0192
    'F4 Input Fault addresses
    Friend ProfileNameAddr1 As Integer = 16886   '23:0286 24:1304
    ''' <summary>
    ''' The first fourteen name addresses are 120 apart, 16886 + 120 × (n − 1), so name 14 is 16886
    ''' + 1560 = 18446.
    ''' </summary>
    Friend ProfileNameAddr2 As Integer = 17006   '23:0336 24:1354
    Friend ProfileNameAddr3 As Integer = 17126   '23:0386 
    Friend ProfileNameAddr4 As Integer = 17246   '23:0436 
    Friend ProfileNameAddr5 As Integer = 17366   '23:0486 
    Friend ProfileNameAddr6 As Integer = 17486   '23:0536 
    Friend ProfileNameAddr7 As Integer = 17606   '23:0586 
    Friend ProfileNameAddr8 As Integer = 17726   '23:0636 
    Friend ProfileNameAddr9 As Integer = 17846   '23:0686 
    Friend ProfileNameAddr10 As Integer = 17966  '23:0736 
    Friend ProfileNameAddr11 As Integer = 18086  '23:0786 
    Friend ProfileNameAddr12 As Integer = 18206  '23:0836  12/01/2016
    Friend ProfileNameAddr13 As Integer = 18326  '23:0886 
    Friend ProfileNameAddr14 As Integer = 18446  '23:0936 
    'TwinProfileNames
    Dim ProfileNameAddr15 As Integer = 17446   '23:0436 
    ''' <summary>
    ''' Names 15 to 40 are 40 apart, starting at 17446: 17446 + 40 × (n − 15), so name 40 is 17446 +
    ''' 1000 = 18446.
    ''' </summary>
    Dim ProfileNameAddr16 As Integer = 17486   '23:0536 
    Dim ProfileNameAddr17 As Integer = 17526   '23:0586 
    Friend ProfileNameAddr18 As Integer = 17566   '23:0636 
    Friend ProfileNameAddr19 As Integer = 17606   '23:0586 
    Friend ProfileNameAddr20 As Integer = 17646   '23:0636 
    Friend ProfileNameAddr21 As Integer = 17686   '23:0586 
    Friend ProfileNameAddr22 As Integer = 17726   '23:0636 
    Friend ProfileNameAddr23 As Integer = 17766   '23:0586 
    Friend ProfileNameAddr24 As Integer = 17806   '23:0636 
    Friend ProfileNameAddr25 As Integer = 17846   '23:0436 
    Friend ProfileNameAddr26 As Integer = 17886   '23:0536 
    Friend ProfileNameAddr27 As Integer = 17926   '23:0586 
    Friend ProfileNameAddr28 As Integer = 17966   '23:0636 
    Dim ProfileNameAddr29 As Integer = 18006   '23:0586 
    Dim ProfileNameAddr30 As Integer = 18046   '23:0636 
    Dim ProfileNameAddr31 As Integer = 18086   '23:0786 
    Dim ProfileNameAddr32 As Integer = 18126   '23:0536 
    Dim ProfileNameAddr33 As Integer = 18166   '23:0586 
    Dim ProfileNameAddr34 As Integer = 18206   '23:0836  12/01/2016
    Dim ProfileNameAddr35 As Integer = 18246   '23:0586 
    Dim ProfileNameAddr36 As Integer = 18286   '23:0636 
    Dim ProfileNameAddr37 As Integer = 18326   '23:0886 
    Dim ProfileNameAddr38 As Integer = 18366   '23:0586 
    Dim ProfileNameAddr39 As Integer = 18406   '23:0636 
    Dim ProfileNameAddr40 As Integer = 18446   '23:0936 
    'Variables Addresses
    Friend VarAddr1 As Integer = 15818  '24:0810   ,24:0910  (V1)
    ''' <summary>
    ''' VarAddr n is 15818 + 30 × (n − 1), so VarAddr16 = 15818 + 450 = 16268.
    ''' </summary>
    Friend VarAddr2 As Integer = 15848   '24:1010  (V2)
    Friend VarAddr3 As Integer = 15878    '24:1110  24:0941
    Friend VarAddr4 As Integer = 15908    '24:0842      24:0742
    Friend VarAddr5 As Integer = 15938    '24:0842      24:0742
    Friend VarAddr6 As Integer = 15968    '24:0842      24:0742
    Friend VarAddr7 As Integer = 15998    '24:0842      24:0742
    Friend VarAddr8 As Integer = 16028    '24:0842      24:0742
    Friend VarAddr9 As Integer = 16058    '24:0842      24:0742
    Friend VarAddr10 As Integer = 16088    '24:0842      24:0742
    Friend VarAddr11 As Integer = 16118    '24:0842      24:0742
    Friend VarAddr12 As Integer = 16148    '24:0842      24:0742
    Friend VarAddr13 As Integer = 16178    '24:0842      24:0742
    Friend VarAddr14 As Integer = 16208    '24:0842      24:0742
    Friend VarAddr15 As Integer = 16238    '24:0842      24:0742
    Friend VarAddr16 As Integer = 16268    '24:0842      24:0742

    ''' <summary>
    ''' The first six error addresses step by 440 from 27588, and each sits 4 below the first analog
    ''' input of its group of four: 27592 − 4 = 27588 and 28032 − 4 = 28028.
    ''' </summary>
    Dim InputErrorAddr1 As Integer = 27588    '32:1046
    Dim InputErrorAddr2 As Integer = 28028    '32:1071    '32:1922
    Dim InputErrorAddr3 As Integer = 28468    '32:1096
    Dim InputErrorAddr4 As Integer = 28908    '32:1121
    Dim InputErrorAddr5 As Integer = 29348    '32:1146
    Dim InputErrorAddr6 As Integer = 29788    '32:1171
    Dim InputErrorAddr7 As Integer = 27588    '32:1046
    Dim InputErrorAddr8 As Integer = 27588    '32:1046

    ''' <summary>
    ''' Holds 1328, the same number as PIDF4TUnitsAddr; the two are independent fields.
    ''' </summary>
    Friend UnitsAddr As Integer = 1328           '20:1328
    Friend COMMSPort As Short = 0                'request handle of the one-off reads, such as the units read
    Friend ModbusUnitsAddr As Integer = 6730     '20:4125

    'Next 4 Analog Add = 110
    Friend AnalogInAddr11 As Integer = 27592   '32:1048
    ''' <summary>
    ''' All twenty-four analog input addresses form one run 110 apart, continuing across group
    ''' boundaries: AnalogInAddr14 at 27922 + 110 gives AnalogInAddr21 at 28032. Input j of group g
    ''' is 27592 + 110 × (4 × (g − 1) + j − 1), so AnalogInAddr64 = 27592 + 2530 = 30122, and a
    ''' group of four spans 440.
    ''' </summary>
    Friend AnalogInAddr12 As Integer = 27702   '32:1058
    Friend AnalogInAddr13 As Integer = 27812   '32sub068
    Friend AnalogInAddr14 As Integer = 27922   '32:1078

    Friend AnalogInAddr21 As Integer = 28032   '32:1071  32
    Friend AnalogInAddr22 As Integer = 28142   '32:1072
    Friend AnalogInAddr23 As Integer = 28252   '32:1072
    Friend AnalogInAddr24 As Integer = 28362   '32:1072

    Friend AnalogInAddr31 As Integer = 28472   '32:1096
    Friend AnalogInAddr32 As Integer = 28582   '32:1106
    Friend AnalogInAddr33 As Integer = 28692   '32:1106
    Friend AnalogInAddr34 As Integer = 28802   '32:1106
    Friend AnalogInAddr41 As Integer = 28912   '32:1096
    Friend AnalogInAddr42 As Integer = 29022   '32:1106
    Friend AnalogInAddr43 As Integer = 29132   '32:1106
    Friend AnalogInAddr44 As Integer = 29242   '32:1106
    Friend AnalogInAddr51 As Integer = 29352   '32:1096
    Friend AnalogInAddr52 As Integer = 29462   '32:1106
    Friend AnalogInAddr53 As Integer = 29572   '32:1106
    Friend AnalogInAddr54 As Integer = 29682   '32:1106
    Friend AnalogInAddr61 As Integer = 29792   '32:1096
    Friend AnalogInAddr62 As Integer = 29902   '32:1106
    Friend AnalogInAddr63 As Integer = 30012   '32:1106
    Friend AnalogInAddr64 As Integer = 30122   '32:1106


    Friend VariableType1 As Integer = 15816    'Modbus sub1 for V1, prev value 15810         ',15810 24:0810   'sub2 range 0-50000
    Friend VariableType2 As Integer = 15846    '24:1010  sub2 range 0-50000
    Friend VariableType3 As Integer = 15876    '24:1010  sub2 range 0-50000
    Friend VariableType4 As Integer = 15906    '24:1010  sub2 range 0-50000
    Friend VariableType5 As Integer = 15936    '24:1010  sub2 range 0-50000
    Friend VariableType6 As Integer = 15966    '24:1010  sub2 range 0-50000
    ''' <summary>
    ''' Type, value and analog-variable addresses share a 30-register stride with fixed offsets.
    ''' VariableType n is 15816 + 30 × (n − 1), VarAddr n is two above it and AnaVarAddr n four
    ''' above, so n = 24 gives 16506 for the type and 16510 for the analog variable. VarAddr stops
    ''' at 16 while the other two go to 24.
    ''' </summary>
    Friend VariableType7 As Integer = 15996
    Friend VariableType8 As Integer = 16026
    Friend VariableType9 As Integer = 16056
    Friend VariableType10 As Integer = 16086
    Friend VariableType11 As Integer = 16116
    Friend VariableType12 As Integer = 16146
    Friend VariableType13 As Integer = 16176
    Friend VariableType14 As Integer = 16206
    Friend VariableType15 As Integer = 16236
    Friend VariableType16 As Integer = 16266
    Friend VariableType17 As Integer = 16296
    Friend VariableType18 As Integer = 16326
    Friend VariableType19 As Integer = 16356
    Friend VariableType20 As Integer = 16386
    Friend VariableType21 As Integer = 16416
    Friend VariableType22 As Integer = 16446
    Friend VariableType23 As Integer = 16476
    Friend VariableType24 As Integer = 16506

    'Add WELVIMEX
    Dim AnaVarAddr1 As Integer = 15820                    '24:0810   ,24:0910 SI
    Dim AnaVarAddr2 As Integer = 15850                    '24:1010  V2  24:0831
    Dim AnaVarAddr3 As Integer = 15880                    '24:1110  V3  24:0931
    Dim AnaVarAddr4 As Integer = 15910                    '24:0841
    Dim AnaVarAddr5 As Integer = 15940                    '24:0841
    Dim AnaVarAddr6 As Integer = 15970                    '24:0841
    Dim AnaVarAddr7 As Integer = 16000                    '24:0841
    Dim AnaVarAddr8 As Integer = 16030                    '24:0841
    Dim AnaVarAddr9 As Integer = 16060                    '24:0841
    Dim AnaVarAddr10 As Integer = 16090                    '24:0841
    Dim AnaVarAddr11 As Integer = 16120                    '24:0841
    Dim AnaVarAddr12 As Integer = 16150                    '24:0841
    Dim AnaVarAddr13 As Integer = 16180                    '24:0841
    Dim AnaVarAddr14 As Integer = 16210                    '24:0841
    Dim AnaVarAddr15 As Integer = 16240                    '24:0841
    Dim AnaVarAddr16 As Integer = 16270                    '24:0841
    Dim AnaVarAddr17 As Integer = 16300                    '24:0841
    Dim AnaVarAddr18 As Integer = 16330                    '24:0841
    Dim AnaVarAddr19 As Integer = 16360                    '24:0841
    Dim AnaVarAddr20 As Integer = 16390                    '24:0841
    Dim AnaVarAddr21 As Integer = 16420                    '24:0841
    Dim AnaVarAddr22 As Integer = 16450                    '24:0841
    Dim AnaVarAddr23 As Integer = 16480                    '24:0841
    Dim AnaVarAddr24 As Integer = 16510                    '24:0841

    '01/23/2020
    Friend IntAddr1 As Integer = 2736
    Friend IntAddr2 As Integer = 2896
    Friend IntAddr3 As Integer = 3056
    Friend IntAddr4 As Integer = 3216
    Friend DerAddr1 As Integer = 2738
    Friend DerAddr2 As Integer = 2898
    Friend DerAddr3 As Integer = 3058
    Friend DerAddr4 As Integer = 3218
    Friend HeatPBAddr1 As Integer = 2742
    Friend HeatPBAddr2 As Integer = 2902
    Friend HeatPBAddr3 As Integer = 3062
    Friend HeatPBAddr4 As Integer = 3222
    Friend CoolPBAddr1 As Integer = 2746
    Friend CoolPBAddr2 As Integer = 2906
    Friend CoolPBAddr3 As Integer = 3066
    Friend CoolPBAddr4 As Integer = 3226
    Friend DeadBandAddr1 As Integer = 2740
    Friend DeadBandAddr2 As Integer = 2900
    Friend DeadBandAddr3 As Integer = 3060
    Friend DeadBandAddr4 As Integer = 3220

    Friend AutoSPAddr1 As Integer = 2752
    Friend AutoSPAddr2 As Integer = 2912
    Friend AutoSPAddr3 As Integer = 3072
    Friend AutoSPAddr4 As Integer = 3232
    Friend AutoAgAddr1 As Integer = 2750
    Friend AutoAgAddr2 As Integer = 2910
    Friend AutoAgAddr3 As Integer = 3070
    Friend AutoAgAddr4 As Integer = 3230
    Friend AutotuneAddr1 As Integer = 2754
    Friend AutotuneAddr2 As Integer = 2914
    Friend AutotuneAddr3 As Integer = 3074
    Friend AutotuneAddr4 As Integer = 3234
    Friend AutoStatusAddr1 As Integer = 2818
    Friend AutoStatusAddr2 As Integer = 2978
    Friend AutoStatusAddr3 As Integer = 3138
    Friend AutoStatusAddr4 As Integer = 3298

    ''' <summary>
    ''' Second-cascade registers sit 200 above the first: OuterHeatPB 4126 to 4326, CascadeRangeHigh
    ''' 4170 to 4370, CascadeSingleSP 4200 to 4400. The same offset holds for every numbered 1 and 2
    ''' pair through CascadeOuterAddrPV, 4180 to 4380.
    ''' </summary>
    Friend OuterHeatPBAddr1 As Integer = 4126
    Friend OuterHeatPBAddr2 As Integer = 4326
    Friend OuterCoolPBAddr1 As Integer = 4128
    Friend OuterCoolPBAddr2 As Integer = 4328
    Friend OuterIntAddr1 As Integer = 4130
    Friend OuterIntAddr2 As Integer = 4330
    Friend OuterDerAddr1 As Integer = 4132
    Friend OuterDerAddr2 As Integer = 4332
    Friend OuterDeadBandAddr1 As Integer = 4166
    Friend OuterDeadBandAddr2 As Integer = 4366
    Friend CascadeRangeHighAddr1 As Integer = 4170
    Friend CascadeRangeLowAddr1 As Integer = 4168
    Friend CascadeRangeHighAddr2 As Integer = 4370
    Friend CascadeRangeLowAddr2 As Integer = 4368
    Friend CascadeFunctionAddr1 As Integer = 4194
    Friend CascadeFunctionAddr2 As Integer = 4394
    Friend CascadeSingleSPAddr1 As Integer = 4200
    Friend CascadeSingleSPAddr2 As Integer = 4400

    ''' <summary>
    ''' Some of these repeat numbers held by other fields: CascadeInnerCtrAddr1 equals
    ''' Cascade1InnerAddr, CascadeOuterCtrAddr1 equals OuterHeatPBAddr1, and CascadeMode1Addr equals
    ''' CascadeControlModeAddr1. Each is an independent field.
    ''' </summary>
    Friend CascadeInnerCtrAddr1 As Integer = 4066
    Friend CascadeOuterCtrAddr1 As Integer = 4126
    Friend CascadeInnerCtrAddr2 As Integer = 4266
    Friend CascadeOuterCtrAddr2 As Integer = 4326
    Friend CascadeInnerDeadBDAddr1 As Integer = 4106
    Friend CascadeInnerDeadBDAddr2 As Integer = 4306
    Dim CascadeOuterDeadBdAddr1 As Integer = 4166
    Dim CascadeOuterDeadBdAddr2 As Integer = 4366
    Dim CascadeControlModeAddr1 As Integer = 4010
    Dim CascadeControlModeAddr2 As Integer = 4210
    Friend CascadeMode1Addr As Integer = 4010
    Friend CascadeMode2Addr As Integer = 4210
    Friend CascadeHeatPwrAddr1 As Integer = 4174
    Dim CascadeHeatPwrAddr2 As Integer = 4374
    Dim CascadeInnerAddrPV1 As Integer = 4182
    Dim CascadeOuterAddrPV1 As Integer = 4180
    Dim CascadeInnerAddrPV2 As Integer = 4382
    Dim CascadeOuterAddrPV2 As Integer = 4380

    ''' <summary>
    ''' Offsets from the step type at 4500 are: target SP1 +2, time +4, rate +10, event +12, wait
    ''' process +20, jump step +22, wait instance +28, target SP2 +54 and day of week +80.
    ''' </summary>
    Friend ProfileStepTypeAddr As Integer = 4500
    Friend ProfileTarget1SPAddr As Integer = 4502
    Friend ProfileTimeAddr As Integer = 4504
    Friend ProfileRateAddr As Integer = 4510
    Friend ProfileEvent1Addr As Integer = 4512
    Friend ProfileWaitProcessAddr As Integer = 4520
    Friend ProfileWaitProcessInstAddr As Integer = 4528
    Friend ProfileJumpStepAddr As Integer = 4522
    Friend ProfileTargetSP2Addr As Integer = 4554
    Friend ProfileDayOfWeekAddr As Integer = 4580
    Dim ProfileStartAddr As Integer = 4340      'ramp from start if temp is 1000 or over value
    ''' <summary>
    ''' Holds a register number like its neighbours, even though its name lacks the Addr suffix.
    ''' </summary>
    Dim GuarSoakEnable As Integer = 4350
    Dim GuarSoakDeviationAddr1 As Integer = 4352
    Dim GuarSoakDeviationAddr2 As Integer = 4420

    ''' <summary>
    ''' ProfileTimeAddr1 through ProfileEventAddr2 below repeat these four numbers exactly: 19094,
    ''' 19106, 19138 and 19162. The two sets are independent fields.
    ''' </summary>
    Friend ProfileStepTimeDataAddr As Integer = 19094                      'F4 Time
    Friend ProfileStepRateTempAddr As Integer = 19106                      'F4 SP1/rate
    Friend ProfileStepEventAddr As Integer = 19138                         'F4 Event
    Friend ProfileStepEventAddr2 As Integer = 19162                         'F4 Event
    Friend ProfileTimeAddr1 As Integer = 19094                             'F4 Time
    Friend ProfileRateAddr1 As Integer = 19106                             'F4 SP1/rate
    Friend ProfileEventAddr1 As Integer = 19138                            'F4 Event
    Friend ProfileEventAddr2 As Integer = 19162                            'F4 Event
    Friend ProfileEditNumber As Integer = 18888
    Friend ProfileStepCountAddr As Integer = 18920

    'Analog
    Friend TargetSetpointAddr As Integer = 16602
    ''' <summary>
    ''' Together with ActiveProfileAddr and the step and event fields, this forms one run of even
    ''' addresses 2 apart. The run is active profile 16588, step number 16590, step type 16592,
    ''' events 1 to 4 at 16594 to 16600, target setpoints at 16602 to 16608 and current setpoints at
    ''' 16610 to 16616.
    ''' </summary>
    Friend TargetSetpointAddr2 As Integer = 16604
    Friend TargetSetpointAddr3 As Integer = 16606
    Dim TargetSetpointAddr4 As Integer = 16608
    Friend CurrentSetpointAddr As Integer = 16610
    Friend CurrentSetpointAddr2 As Integer = 16612
    Friend CurrentSetpointAddr3 As Integer = 16614
    Dim CurrentSetpointAddr4 As Integer = 16616
    Friend ProfileStatusAddr As Integer = 16568       '22:0295
    Friend StepTypeAddr As Integer = 16592            '22:1103  19160
    Friend StepNumberAddr As Integer = 16590          '22:1102  19158

    ''' <summary>
    ''' Seconds, minutes and hours run upward at 16622, 16624 and 16626, the reverse of the field
    ''' order here. Total time likewise puts minutes at 16570, below hours at 16572.
    ''' </summary>
    Friend StepTimeHrAddr As Integer = 16626         'Analog SPAN StepTimeAddr + 17 for hours   19:1075         16596
    Friend StepTimeMinAddr As Integer = 16624        'Analog SPAN StepTimeAddr + 18 for minutes 19:1076        16598
    Friend StepTimeSecAddr As Integer = 16622       'Analog SPAN StepTimeAddr + 19 for 6time   19:1077        16600

    Friend TotalTimeHrAddr As Integer = 16572        'p19:3085 same as profilestatus address , hours used to be 16562
    Friend TotalTimeMinAddr As Integer = 16570        'p19:3086, all 4 zones should have same step, same time
    ' inputs is sub 5 and temps follow p-30-43 to variables a1-8
    '(30-43)   43 sub# is just units, low range ,high range
    '32:1073  = low range.  32:1074=high range. Error Codes = 27588,28028,28468,28908,29348,29788   (1000,1860,2720 etc)
    Friend NumberFileStepsAddr As Integer = 16820      ' p 23:0101 used to set the number of steps in program

    ''' <summary>
    ''' Holds 16588, the same number stored in the Object-typed ProfileDataStartAddr.
    ''' </summary>
    Friend ActiveProfileAddr As Integer = 16588        'p 22  1105
    Friend MathSourceEAddr As Integer = 3038           'page 20-848

    Friend F4ProfileNumberAddr As Integer = 4100       'page 21-3408
    Dim F4ProfileDataAddr As Integer = 4001         'page 21-
    ''' <summary>
    ''' The three divisor addresses step by 10: 606, 616 and 626.
    ''' </summary>
    Friend F4DivisorAddr1 As Integer = 606             '21:0206
    Friend F4DivisorAddr2 As Integer = 616
    Friend F4DivisorAddr3 As Integer = 626

    Friend F4AlarmDivAddr1 As Integer = 716
    Friend F4AlarmDivAddr2 As Integer = 733
    Friend F4WaitAddr As Integer = 4104                '21:3530    4104  
    Public StartAddr1 As Integer = 1

    Public EOPTrendRunFlag As Boolean = False

    Public ControllerName As String = ""
    Public Isloaded As Boolean = False
    Public InputEvent1Status As Integer = 0
    Public InputEvent2Status As Integer = 0
    Public InputEvent3Status As Integer = 0
    Public InputEvent4Status As Integer = 0

    'Printing
    Public PrintReportGraph As Boolean = False
    Public ToleranceAlarmFlag1 As Boolean = False
    Public ToleranceAlarmFlag2 As Boolean = False
    Public FirstTimeLoad As Boolean = False
    Public DataLogInit As Boolean = False

    ''' <summary>
    ''' Four public DataTables created with no columns, one set per instance, reachable by any code
    ''' that holds a reference to the control.
    ''' </summary>
    Public WELVIMEXDataTable As New DataTable
    Public VariableDataTable As New DataTable
    Public ProfileDataTable As New DataTable
    Public AnalogDataTable As New DataTable


#End Region

#Region " Slider Control Variables "

    ' Slider control.
    Private IsUserDragging As Boolean = False
    Private IsSliderBlocked As Boolean = False

    ''' <summary>
    ''' The index starts at 0 and the time list starts empty rather than Nothing, so its Count is 0
    ''' before any sample is recorded.
    ''' </summary>
    Friend DataPointIndex As Integer = 0
    Friend DataPointTimes As New List(Of DateTime)

    ''' <summary>
    ''' If each point is one sample taken every ChartSampleRate of 4000 ms, 450 points cover 450 × 4
    ''' s = 1800 s, thirty minutes of data on screen.
    ''' </summary>
    Private MaxDisplayPoints As Integer = 450               ' Customer request
    Private ChartSampleRate As Integer = 4000               ' Rate that samples are taken from controller.

    Private _chartDisplayPaused As Boolean = False
    ''' <summary>
    ''' Starts True, the only flag in this region that does; the other three start False.
    ''' </summary>
    Private isFirstTick As Boolean = True
    Private _chartThemeApplied As Boolean = False

#End Region

#Region " ZoneAlarmState Class "


    ' Per-zone alarm state array (indices 1-6; index 0 unused, 1-based zones)
    Private _zoneAlarmStates(6) As Main1.ZoneAlarmState

#End Region

End Class
