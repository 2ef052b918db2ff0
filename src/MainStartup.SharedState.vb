Imports System.IO.Ports
Imports System.Text
Imports System.Windows.Forms
Imports System.Diagnostics
Imports System.IO
Imports Profile.Advanced.Code
Imports System.Net.Mail
Imports System.Timers
Imports System.Threading
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Data
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports AxMBAXPLib

Partial Public Class MainStartup
    Inherits Form

    ''' <summary>
    ''' Keeps the program's process-wide state as Shared fields of a partial form class, so
    ''' every form, timer and communication handler reads and writes the same single copy
    ''' without passing objects around. Per-controller state is laid out as parallel numbered
    ''' families of fifty fields: settings, timing, report, tab page, view, existence, address,
    ''' handle, progress and error flags. The number at the end of each name is the slot that
    ''' lines the families up. All field initializers run first, in declaration order, the first
    ''' time any Shared member is touched. The shared constructor body then registers legacy
    ''' code pages and runs the startup steps, recording their failures instead of rethrowing
    ''' them. The lists, dictionaries and lock objects at the end hold the bookkeeping for
    ''' tracking, suppressing and throttling repeated exceptions.
    ''' </summary>
    Public Shared CommsDataTable As New DataTable 'table to hold serial com data used to output on mainview when recording
    Public Shared CommsPopUpFlag As Boolean = False 'flag to show full plot on dialog form
    ' ReSharper disable once MemberCanBePrivate.Global
    Public Shared ComStatus As String = "" 'is serial com fully connected, open, able to talk to controller? - used to enable tabs
    Public Shared ActiveControl1 As Integer = 0 'has any controller enabled on setup view? - value is # of controllers (default = 0)
    Public Shared ActiveOld As Integer = 0 'used to collapse main page tabs if removing last controller
    ''' <summary>
    ''' Created with no columns, so any code that adds rows must define its columns first. Like
    ''' CommsDataTable it is one instance for the whole process. DataTable does not support
    ''' concurrent writes, so filling it from a serial or timer thread while the UI thread binds
    ''' to it needs marshalling to the UI thread or a lock.
    ''' </summary>
    Public Shared SavedValues As New DataTable
    ''' <summary>
    ''' Both start False at type load. Being Shared, they are not reset when a form closes and
    ''' reopens; they go back to False only when the process restarts or some code assigns them.
    ''' </summary>
    Public Shared FirstTime As Boolean = False
    Public Shared FirstTime2 As Boolean = False
    ''' <summary>
    ''' These counters start at 0 and live for the whole process. They are Integer, so under
    ''' VB's default checked arithmetic, incrementing past 2,147,483,647 throws
    ''' OverflowException rather than wrapping to a negative number.
    ''' </summary>
    Public Shared StartNumber As Integer = 0
    Public Shared StopNumber As Integer = 0
    Public Shared PauseNumber As Integer = 0
    Public Shared ResumeNumber As Integer = 0
    Public Shared ActiveNumber As Integer = 0
    Public Shared ControlModeNumber As Integer = 0
    Public Shared ControlMode As Integer = 0
    Public Shared ControlNumber As Integer = 0
    Public Shared RemoteActiveProfile As String = ""
    Public Shared ctr As Integer = 0
    Public Shared DoOnceFlag As Boolean = False
    ''' <summary>
    ''' Declared Integer rather than Boolean, which lets it be tested and set in one atomic step
    ''' with Interlocked.CompareExchange or Interlocked.Exchange; Interlocked has no Boolean
    ''' overloads. It starts at 0.
    ''' </summary>
    Public Shared _isHandlingException As Integer = 0

    ' ReSharper disable once MemberCanBePrivate.Global
    Public Shared Win10Flag As Boolean = False
    ''' <summary>
    ''' Output-mode flags that all start False. One value is shared by every open form, so two
    ''' views toggling the same flag see each other's changes. They must be cleared explicitly
    ''' after use, or the next print, PDF or graph request inherits the old state.
    ''' </summary>
    Public Shared PrintFlag As Boolean = False
    Public Shared PDFFlag As Boolean = False
    ''' <summary>
    ''' Starts at 0. As a single shared value, only one PDF tab selection exists at a time for
    ''' the whole process.
    ''' </summary>
    Public Shared PDFTabNumber As Integer = 0
    Public Shared SavePDFFlag As Boolean = False
    Public Shared TempPDFFlag As Boolean = False
    Public Shared ViewGraphFlag As Boolean = False
    Public Shared ViewGraphFlag2 As Boolean = False
    ''' <summary>
    ''' Starts as an empty string. Code reading it must allow for no file name having been
    ''' stored yet.
    ''' </summary>
    Public Shared DataFileNameTemp As String = ""

    ''' <summary>
    ''' Built once at type load from the machine-wide CommonApplicationData folder plus a fixed
    ''' relative folder, so every Windows account on the machine shares one audit trail
    ''' location. Path.Combine only builds the string and does not create the folder. Code that
    ''' writes here must create the folder first, for example with Directory.CreateDirectory, or
    ''' the first file write throws DirectoryNotFoundException.
    ''' </summary>
    Public Shared AuditFolderPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Audit Trails").ToString
    Public Shared AuditPassword As String = "<AUDIT_PASSWORD>"
    ''' <summary>
    ''' Starts at 0 and, being Shared, keeps its count across repeated login dialogs until code
    ''' resets it or the process restarts. The matching limit is LoginFailAttemptsLimit further
    ''' down.
    ''' </summary>
    Public Shared LoginFailedAttempts As Integer = 0

    ''' <summary>
    ''' Fifty ProfileTimes objects, one per controller slot 1 to 50, all constructed eagerly at
    ''' type load. Their constructors run before the shared constructor body, so an exception
    ''' thrown by New ProfileTimes is outside the Try there. It would surface as
    ''' TypeInitializationException on the first use of MainStartup.
    ''' </summary>
    Public Shared ProfileTime1 As New ProfileTimes
    Public Shared ProfileTime2 As New ProfileTimes
    Public Shared ProfileTime3 As New ProfileTimes
    Public Shared ProfileTime4 As New ProfileTimes
    Public Shared ProfileTime5 As New ProfileTimes
    Public Shared ProfileTime6 As New ProfileTimes
    Public Shared ProfileTime7 As New ProfileTimes
    Public Shared ProfileTime8 As New ProfileTimes
    Public Shared ProfileTime9 As New ProfileTimes
    Public Shared ProfileTime10 As New ProfileTimes
    Public Shared ProfileTime11 As New ProfileTimes
    Public Shared ProfileTime12 As New ProfileTimes
    Public Shared ProfileTime13 As New ProfileTimes
    Public Shared ProfileTime14 As New ProfileTimes
    Public Shared ProfileTime15 As New ProfileTimes
    Public Shared ProfileTime16 As New ProfileTimes
    Public Shared ProfileTime17 As New ProfileTimes
    Public Shared ProfileTime18 As New ProfileTimes
    Public Shared ProfileTime19 As New ProfileTimes
    Public Shared ProfileTime20 As New ProfileTimes
    Public Shared ProfileTime21 As New ProfileTimes
    Public Shared ProfileTime22 As New ProfileTimes
    Public Shared ProfileTime23 As New ProfileTimes
    Public Shared ProfileTime24 As New ProfileTimes
    Public Shared ProfileTime25 As New ProfileTimes
    Public Shared ProfileTime26 As New ProfileTimes
    Public Shared ProfileTime27 As New ProfileTimes
    Public Shared ProfileTime28 As New ProfileTimes
    Public Shared ProfileTime29 As New ProfileTimes
    Public Shared ProfileTime30 As New ProfileTimes
    Public Shared ProfileTime31 As New ProfileTimes
    Public Shared ProfileTime32 As New ProfileTimes
    Public Shared ProfileTime33 As New ProfileTimes
    Public Shared ProfileTime34 As New ProfileTimes
    Public Shared ProfileTime35 As New ProfileTimes
    Public Shared ProfileTime36 As New ProfileTimes
    Public Shared ProfileTime37 As New ProfileTimes
    Public Shared ProfileTime38 As New ProfileTimes
    Public Shared ProfileTime39 As New ProfileTimes
    Public Shared ProfileTime40 As New ProfileTimes
    Public Shared ProfileTime41 As New ProfileTimes
    Public Shared ProfileTime42 As New ProfileTimes
    Public Shared ProfileTime43 As New ProfileTimes
    Public Shared ProfileTime44 As New ProfileTimes
    Public Shared ProfileTime45 As New ProfileTimes
    Public Shared ProfileTime46 As New ProfileTimes
    Public Shared ProfileTime47 As New ProfileTimes
    Public Shared ProfileTime48 As New ProfileTimes
    Public Shared ProfileTime49 As New ProfileTimes
    ''' <summary>
    ''' Last of the fifty ProfileTimes slots. There is no field for a slot 51, so slot numbers
    ''' from 1 to 50 are the usable range for this family.
    ''' </summary>
    Public Shared ProfileTime50 As New ProfileTimes

    ''' <summary>
    ''' Starts False. A single flag covers every port, so setting it is process-wide rather than
    ''' per controller.
    ''' </summary>
    Public Shared PauseSerialComPort As Boolean = False

    ''' <summary>
    ''' One Alarm instance for the whole process, unlike the numbered per-controller families
    ''' around it.
    ''' </summary>
    Public Shared Alarm1 As New Alarm
    ''' <summary>
    ''' First of fifty SetupInfo objects, one per controller slot, all constructed at type load
    ''' before the shared constructor runs. The startup steps below can therefore assume every
    ''' SetupInfoN already exists and is not Nothing.
    ''' </summary>
    Public Shared SetupInfo1 As New SetupInfo
    Public Shared SetupInfo2 As New SetupInfo
    Public Shared SetupInfo3 As New SetupInfo
    Public Shared SetupInfo4 As New SetupInfo
    Public Shared SetupInfo5 As New SetupInfo
    Public Shared SetupInfo6 As New SetupInfo
    Public Shared SetupInfo7 As New SetupInfo
    Public Shared SetupInfo8 As New SetupInfo
    Public Shared SetupInfo9 As New SetupInfo
    Public Shared SetupInfo10 As New SetupInfo
    Public Shared SetupInfo11 As New SetupInfo
    Public Shared SetupInfo12 As New SetupInfo
    Public Shared SetupInfo13 As New SetupInfo
    Public Shared SetupInfo14 As New SetupInfo
    Public Shared SetupInfo15 As New SetupInfo
    Public Shared SetupInfo16 As New SetupInfo
    Public Shared SetupInfo17 As New SetupInfo
    Public Shared SetupInfo18 As New SetupInfo
    Public Shared SetupInfo19 As New SetupInfo
    Public Shared SetupInfo20 As New SetupInfo
    Public Shared SetupInfo21 As New SetupInfo
    Public Shared SetupInfo22 As New SetupInfo
    Public Shared SetupInfo23 As New SetupInfo
    Public Shared SetupInfo24 As New SetupInfo
    Public Shared SetupInfo25 As New SetupInfo
    Public Shared SetupInfo26 As New SetupInfo
    Public Shared SetupInfo27 As New SetupInfo
    Public Shared SetupInfo28 As New SetupInfo
    Public Shared SetupInfo29 As New SetupInfo
    Public Shared SetupInfo30 As New SetupInfo
    Public Shared SetupInfo31 As New SetupInfo
    Public Shared SetupInfo32 As New SetupInfo
    Public Shared SetupInfo33 As New SetupInfo
    Public Shared SetupInfo34 As New SetupInfo
    Public Shared SetupInfo35 As New SetupInfo
    Public Shared SetupInfo36 As New SetupInfo
    Public Shared SetupInfo37 As New SetupInfo
    Public Shared SetupInfo38 As New SetupInfo
    Public Shared SetupInfo39 As New SetupInfo
    Public Shared SetupInfo40 As New SetupInfo
    Public Shared SetupInfo41 As New SetupInfo
    Public Shared SetupInfo42 As New SetupInfo
    Public Shared SetupInfo43 As New SetupInfo
    Public Shared SetupInfo44 As New SetupInfo
    Public Shared SetupInfo45 As New SetupInfo
    Public Shared SetupInfo46 As New SetupInfo
    Public Shared SetupInfo47 As New SetupInfo
    Public Shared SetupInfo48 As New SetupInfo
    Public Shared SetupInfo49 As New SetupInfo
    Public Shared SetupInfo50 As New SetupInfo
    ''' <summary>
    ''' Fifty DataLogSettings objects indexed by the same slot number as SetupInfoN. Slot 12's
    ''' logging settings are DataLogSettings12, so code that walks controllers must use one
    ''' number across all families.
    ''' </summary>
    Public Shared DataLogSettings1 As New DataLogSettings
    Public Shared DataLogSettings2 As New DataLogSettings
    Public Shared DataLogSettings3 As New DataLogSettings
    Public Shared DataLogSettings4 As New DataLogSettings
    Public Shared DataLogSettings5 As New DataLogSettings
    Public Shared DataLogSettings6 As New DataLogSettings
    Public Shared DataLogSettings7 As New DataLogSettings
    Public Shared DataLogSettings8 As New DataLogSettings
    Public Shared DataLogSettings9 As New DataLogSettings
    Public Shared DataLogSettings10 As New DataLogSettings
    Public Shared DataLogSettings11 As New DataLogSettings
    Public Shared DataLogSettings12 As New DataLogSettings
    Public Shared DataLogSettings13 As New DataLogSettings
    Public Shared DataLogSettings14 As New DataLogSettings
    Public Shared DataLogSettings15 As New DataLogSettings
    Public Shared DataLogSettings16 As New DataLogSettings
    Public Shared DataLogSettings17 As New DataLogSettings
    Public Shared DataLogSettings18 As New DataLogSettings
    Public Shared DataLogSettings19 As New DataLogSettings
    Public Shared DataLogSettings20 As New DataLogSettings
    Public Shared DataLogSettings21 As New DataLogSettings
    Public Shared DataLogSettings22 As New DataLogSettings
    Public Shared DataLogSettings23 As New DataLogSettings
    Public Shared DataLogSettings24 As New DataLogSettings
    Public Shared DataLogSettings25 As New DataLogSettings
    Public Shared DataLogSettings26 As New DataLogSettings
    Public Shared DataLogSettings27 As New DataLogSettings
    Public Shared DataLogSettings28 As New DataLogSettings
    Public Shared DataLogSettings29 As New DataLogSettings
    Public Shared DataLogSettings30 As New DataLogSettings
    Public Shared DataLogSettings31 As New DataLogSettings
    Public Shared DataLogSettings32 As New DataLogSettings
    Public Shared DataLogSettings33 As New DataLogSettings
    Public Shared DataLogSettings34 As New DataLogSettings
    Public Shared DataLogSettings35 As New DataLogSettings
    Public Shared DataLogSettings36 As New DataLogSettings
    Public Shared DataLogSettings37 As New DataLogSettings
    Public Shared DataLogSettings38 As New DataLogSettings
    Public Shared DataLogSettings39 As New DataLogSettings
    Public Shared DataLogSettings40 As New DataLogSettings
    Public Shared DataLogSettings41 As New DataLogSettings
    Public Shared DataLogSettings42 As New DataLogSettings
    Public Shared DataLogSettings43 As New DataLogSettings
    Public Shared DataLogSettings44 As New DataLogSettings
    Public Shared DataLogSettings45 As New DataLogSettings
    Public Shared DataLogSettings46 As New DataLogSettings
    Public Shared DataLogSettings47 As New DataLogSettings
    Public Shared DataLogSettings48 As New DataLogSettings
    Public Shared DataLogSettings49 As New DataLogSettings
    Public Shared DataLogSettings50 As New DataLogSettings
    ''' <summary>
    ''' The names say ReportSettings, but the type is ReportMgr. Fifty instances are created
    ''' eagerly, so any work done in the ReportMgr constructor is repeated fifty times on first
    ''' access to MainStartup.
    ''' </summary>
    Public Shared ReportSettings1 As New ReportMgr
    Public Shared ReportSettings2 As New ReportMgr
    Public Shared ReportSettings3 As New ReportMgr
    Public Shared ReportSettings4 As New ReportMgr
    Public Shared ReportSettings5 As New ReportMgr
    Public Shared ReportSettings6 As New ReportMgr
    Public Shared ReportSettings7 As New ReportMgr
    Public Shared ReportSettings8 As New ReportMgr
    Public Shared ReportSettings9 As New ReportMgr
    Public Shared ReportSettings10 As New ReportMgr
    Public Shared ReportSettings11 As New ReportMgr
    Public Shared ReportSettings12 As New ReportMgr
    Public Shared ReportSettings13 As New ReportMgr
    Public Shared ReportSettings14 As New ReportMgr
    Public Shared ReportSettings15 As New ReportMgr
    Public Shared ReportSettings16 As New ReportMgr
    Public Shared ReportSettings17 As New ReportMgr
    Public Shared ReportSettings18 As New ReportMgr
    Public Shared ReportSettings19 As New ReportMgr
    Public Shared ReportSettings20 As New ReportMgr
    Public Shared ReportSettings21 As New ReportMgr
    Public Shared ReportSettings22 As New ReportMgr
    Public Shared ReportSettings23 As New ReportMgr
    Public Shared ReportSettings24 As New ReportMgr
    Public Shared ReportSettings25 As New ReportMgr
    Public Shared ReportSettings26 As New ReportMgr
    Public Shared ReportSettings27 As New ReportMgr
    Public Shared ReportSettings28 As New ReportMgr
    Public Shared ReportSettings29 As New ReportMgr
    Public Shared ReportSettings30 As New ReportMgr
    Public Shared ReportSettings31 As New ReportMgr
    Public Shared ReportSettings32 As New ReportMgr
    Public Shared ReportSettings33 As New ReportMgr
    Public Shared ReportSettings34 As New ReportMgr
    Public Shared ReportSettings35 As New ReportMgr
    Public Shared ReportSettings36 As New ReportMgr
    Public Shared ReportSettings37 As New ReportMgr
    Public Shared ReportSettings38 As New ReportMgr
    Public Shared ReportSettings39 As New ReportMgr
    Public Shared ReportSettings40 As New ReportMgr
    Public Shared ReportSettings41 As New ReportMgr
    Public Shared ReportSettings42 As New ReportMgr
    Public Shared ReportSettings43 As New ReportMgr
    Public Shared ReportSettings44 As New ReportMgr
    Public Shared ReportSettings45 As New ReportMgr
    Public Shared ReportSettings46 As New ReportMgr
    Public Shared ReportSettings47 As New ReportMgr
    Public Shared ReportSettings48 As New ReportMgr
    Public Shared ReportSettings49 As New ReportMgr
    Public Shared ReportSettings50 As New ReportMgr
    ''' <summary>
    ''' Extra SetupInfo kept apart from slots 1 to 50, so using it never overwrites a numbered
    ''' controller's settings.
    ''' </summary>
    Public Shared SetupInfoOffLine As New SetupInfo
    Public Shared FirstTimeFlag As Boolean = False
    ''' <summary>
    ''' A single MenuMgr created at type load and shared by every form.
    ''' </summary>
    Public Shared Menus As New MenuMgr
    ''' <summary>
    ''' Another separate SetupInfo outside the numbered range. Changes to it do not reach
    ''' SetupInfo1 to SetupInfo50 unless code copies them across.
    ''' </summary>
    Public Shared SetupInfoScan As New SetupInfo

    ''' <summary>
    ''' Fifty TabPage objects created at type load with no parent. A TabPage can belong to only
    ''' one TabControl at a time, so adding FnT to a second control moves it out of the first.
    ''' Its window handle is created later, on the thread that first shows it.
    ''' </summary>
    Public Shared WELVIMEX1 As New TabPage
    Public Shared WELVIMEX2 As New TabPage
    Public Shared WELVIMEX3 As New TabPage
    Public Shared WELVIMEX4 As New TabPage
    Public Shared WELVIMEX5 As New TabPage
    Public Shared WELVIMEX6 As New TabPage
    Public Shared WELVIMEX7 As New TabPage
    Public Shared WELVIMEX8 As New TabPage
    Public Shared WELVIMEX9 As New TabPage
    Public Shared WELVIMEX10 As New TabPage
    Public Shared WELVIMEX11 As New TabPage
    Public Shared WELVIMEX12 As New TabPage
    Public Shared WELVIMEX13 As New TabPage
    Public Shared WELVIMEX14 As New TabPage
    Public Shared WELVIMEX15 As New TabPage
    Public Shared WELVIMEX16 As New TabPage
    Public Shared WELVIMEX17 As New TabPage
    Public Shared WELVIMEX18 As New TabPage
    Public Shared WELVIMEX19 As New TabPage
    Public Shared WELVIMEX20 As New TabPage
    Public Shared WELVIMEX21 As New TabPage
    Public Shared WELVIMEX22 As New TabPage
    Public Shared WELVIMEX23 As New TabPage
    Public Shared WELVIMEX24 As New TabPage
    Public Shared WELVIMEX25 As New TabPage
    Public Shared WELVIMEX26 As New TabPage
    Public Shared WELVIMEX27 As New TabPage
    Public Shared WELVIMEX28 As New TabPage
    Public Shared WELVIMEX29 As New TabPage
    Public Shared WELVIMEX30 As New TabPage
    Public Shared WELVIMEX31 As New TabPage
    Public Shared WELVIMEX32 As New TabPage
    Public Shared WELVIMEX33 As New TabPage
    Public Shared WELVIMEX34 As New TabPage
    Public Shared WELVIMEX35 As New TabPage
    Public Shared WELVIMEX36 As New TabPage
    Public Shared WELVIMEX37 As New TabPage
    Public Shared WELVIMEX38 As New TabPage
    Public Shared WELVIMEX39 As New TabPage
    Public Shared WELVIMEX40 As New TabPage
    Public Shared WELVIMEX41 As New TabPage
    Public Shared WELVIMEX42 As New TabPage
    Public Shared WELVIMEX43 As New TabPage
    Public Shared WELVIMEX44 As New TabPage
    Public Shared WELVIMEX45 As New TabPage
    Public Shared WELVIMEX46 As New TabPage
    Public Shared WELVIMEX47 As New TabPage
    Public Shared WELVIMEX48 As New TabPage
    Public Shared WELVIMEX49 As New TabPage
    Public Shared WELVIMEX50 As New TabPage
    ''' <summary>
    ''' Fifty Main1 instances, one per slot, built at type load together with
    ''' ControlMainOffLine. That is fifty-one constructor calls paid on the first touch of any
    ''' Shared member of MainStartup.
    ''' </summary>
    Public Shared ControlMain1 As New Main1
    Public Shared ControlMain2 As New Main1
    Public Shared ControlMain3 As New Main1
    Public Shared ControlMain4 As New Main1
    Public Shared ControlMain5 As New Main1
    Public Shared ControlMain6 As New Main1
    Public Shared ControlMain7 As New Main1
    Public Shared ControlMain8 As New Main1
    Public Shared ControlMain9 As New Main1
    Public Shared ControlMain10 As New Main1
    Public Shared ControlMain11 As New Main1
    Public Shared ControlMain12 As New Main1
    Public Shared ControlMain13 As New Main1
    Public Shared ControlMain14 As New Main1
    Public Shared ControlMain15 As New Main1
    Public Shared ControlMain16 As New Main1
    Public Shared ControlMain17 As New Main1
    Public Shared ControlMain18 As New Main1
    Public Shared ControlMain19 As New Main1
    Public Shared ControlMain20 As New Main1
    Public Shared ControlMain21 As New Main1
    Public Shared ControlMain22 As New Main1
    Public Shared ControlMain23 As New Main1
    Public Shared ControlMain24 As New Main1
    Public Shared ControlMain25 As New Main1
    Public Shared ControlMain26 As New Main1
    Public Shared ControlMain27 As New Main1
    Public Shared ControlMain28 As New Main1
    Public Shared ControlMain29 As New Main1
    Public Shared ControlMain30 As New Main1
    Public Shared ControlMain31 As New Main1
    Public Shared ControlMain32 As New Main1
    Public Shared ControlMain33 As New Main1
    Public Shared ControlMain34 As New Main1
    Public Shared ControlMain35 As New Main1
    Public Shared ControlMain36 As New Main1
    Public Shared ControlMain37 As New Main1
    Public Shared ControlMain38 As New Main1
    Public Shared ControlMain39 As New Main1
    Public Shared ControlMain40 As New Main1
    Public Shared ControlMain41 As New Main1
    Public Shared ControlMain42 As New Main1
    Public Shared ControlMain43 As New Main1
    Public Shared ControlMain44 As New Main1
    Public Shared ControlMain45 As New Main1
    Public Shared ControlMain46 As New Main1
    Public Shared ControlMain47 As New Main1
    Public Shared ControlMain48 As New Main1
    Public Shared ControlMain49 As New Main1
    Public Shared ControlMain50 As New Main1
    ''' <summary>
    ''' Each field is seeded with its own slot number rather than 0: LastSerialComs1 is 1, and
    ''' LastSerialComs37 is 37. Before any update, every slot therefore reads as itself.
    ''' </summary>
    Public Shared LastSerialComs1 As Integer = 1
    Public Shared LastSerialComs2 As Integer = 2
    Public Shared LastSerialComs3 As Integer = 3
    Public Shared LastSerialComs4 As Integer = 4
    Public Shared LastSerialComs5 As Integer = 5
    Public Shared LastSerialComs6 As Integer = 6
    Public Shared LastSerialComs7 As Integer = 7
    Public Shared LastSerialComs8 As Integer = 8
    Public Shared LastSerialComs9 As Integer = 9
    Public Shared LastSerialComs10 As Integer = 10
    Public Shared LastSerialComs11 As Integer = 11
    Public Shared LastSerialComs12 As Integer = 12
    Public Shared LastSerialComs13 As Integer = 13
    Public Shared LastSerialComs14 As Integer = 14
    Public Shared LastSerialComs15 As Integer = 15
    Public Shared LastSerialComs16 As Integer = 16
    Public Shared LastSerialComs17 As Integer = 17
    Public Shared LastSerialComs18 As Integer = 18
    Public Shared LastSerialComs19 As Integer = 19
    Public Shared LastSerialComs20 As Integer = 20
    Public Shared LastSerialComs21 As Integer = 21
    Public Shared LastSerialComs22 As Integer = 22
    Public Shared LastSerialComs23 As Integer = 23
    Public Shared LastSerialComs24 As Integer = 24
    Public Shared LastSerialComs25 As Integer = 25
    Public Shared LastSerialComs26 As Integer = 26
    Public Shared LastSerialComs27 As Integer = 27
    Public Shared LastSerialComs28 As Integer = 28
    Public Shared LastSerialComs29 As Integer = 29
    Public Shared LastSerialComs30 As Integer = 30
    Public Shared LastSerialComs31 As Integer = 31
    Public Shared LastSerialComs32 As Integer = 32
    Public Shared LastSerialComs33 As Integer = 33
    Public Shared LastSerialComs34 As Integer = 34
    Public Shared LastSerialComs35 As Integer = 35
    Public Shared LastSerialComs36 As Integer = 36
    Public Shared LastSerialComs37 As Integer = 37
    Public Shared LastSerialComs38 As Integer = 38
    Public Shared LastSerialComs39 As Integer = 39
    Public Shared LastSerialComs40 As Integer = 40
    Public Shared LastSerialComs41 As Integer = 41
    Public Shared LastSerialComs42 As Integer = 42
    Public Shared LastSerialComs43 As Integer = 43
    Public Shared LastSerialComs44 As Integer = 44
    Public Shared LastSerialComs45 As Integer = 45
    Public Shared LastSerialComs46 As Integer = 46
    Public Shared LastSerialComs47 As Integer = 47
    Public Shared LastSerialComs48 As Integer = 48
    Public Shared LastSerialComs49 As Integer = 49
    Public Shared LastSerialComs50 As Integer = 50
    ''' <summary>
    ''' Separate Main1 instance outside slots 1 to 50, paired by name with SetupInfoOffLine
    ''' above.
    ''' </summary>
    Public Shared ControlMainOffLine As New Main1
    ''' <summary>
    ''' Fifty existence flags that all start False, so at startup no slot counts as present
    ''' until code sets its flag. They are indexed by the same number as SetupInfoN and
    ''' ControlMainN.
    ''' </summary>
    Public Shared ControllerExists1 As Boolean = False
    Public Shared ControllerExists2 As Boolean = False
    Public Shared ControllerExists3 As Boolean = False
    Public Shared ControllerExists4 As Boolean = False
    Public Shared ControllerExists5 As Boolean = False
    Public Shared ControllerExists6 As Boolean = False
    Public Shared ControllerExists7 As Boolean = False
    Public Shared ControllerExists8 As Boolean = False
    Public Shared ControllerExists9 As Boolean = False
    Public Shared ControllerExists10 As Boolean = False
    Public Shared ControllerExists11 As Boolean = False
    Public Shared ControllerExists12 As Boolean = False
    Public Shared ControllerExists13 As Boolean = False
    Public Shared ControllerExists14 As Boolean = False
    Public Shared ControllerExists15 As Boolean = False
    Public Shared ControllerExists16 As Boolean = False
    Public Shared ControllerExists17 As Boolean = False
    Public Shared ControllerExists18 As Boolean = False
    Public Shared ControllerExists19 As Boolean = False
    Public Shared ControllerExists20 As Boolean = False
    Public Shared ControllerExists21 As Boolean = False
    Public Shared ControllerExists22 As Boolean = False
    Public Shared ControllerExists23 As Boolean = False
    Public Shared ControllerExists24 As Boolean = False
    Public Shared ControllerExists25 As Boolean = False
    Public Shared ControllerExists26 As Boolean = False
    Public Shared ControllerExists27 As Boolean = False
    Public Shared ControllerExists28 As Boolean = False
    Public Shared ControllerExists29 As Boolean = False
    Public Shared ControllerExists30 As Boolean = False
    Public Shared ControllerExists31 As Boolean = False
    Public Shared ControllerExists32 As Boolean = False
    Public Shared ControllerExists33 As Boolean = False
    Public Shared ControllerExists34 As Boolean = False
    Public Shared ControllerExists35 As Boolean = False
    Public Shared ControllerExists36 As Boolean = False
    Public Shared ControllerExists37 As Boolean = False
    Public Shared ControllerExists38 As Boolean = False
    Public Shared ControllerExists39 As Boolean = False
    Public Shared ControllerExists40 As Boolean = False
    Public Shared ControllerExists41 As Boolean = False
    Public Shared ControllerExists42 As Boolean = False
    Public Shared ControllerExists43 As Boolean = False
    Public Shared ControllerExists44 As Boolean = False
    Public Shared ControllerExists45 As Boolean = False
    Public Shared ControllerExists46 As Boolean = False
    Public Shared ControllerExists47 As Boolean = False
    Public Shared ControllerExists48 As Boolean = False
    Public Shared ControllerExists49 As Boolean = False
    Public Shared ControllerExists50 As Boolean = False
    ''' <summary>
    ''' One address string per slot, all starting empty. Code reading one must handle the empty
    ''' value before using it as a network address.
    ''' </summary>
    Public Shared NetworkAddress1 As String = ""
    Public Shared NetworkAddress2 As String = ""
    Public Shared NetworkAddress3 As String = ""
    Public Shared NetworkAddress4 As String = ""
    Public Shared NetworkAddress5 As String = ""
    Public Shared NetworkAddress6 As String = ""
    Public Shared NetworkAddress7 As String = ""
    Public Shared NetworkAddress8 As String = ""
    Public Shared NetworkAddress9 As String = ""
    Public Shared NetworkAddress10 As String = ""
    Public Shared NetworkAddress11 As String = ""
    Public Shared NetworkAddress12 As String = ""
    Public Shared NetworkAddress13 As String = ""
    Public Shared NetworkAddress14 As String = ""
    Public Shared NetworkAddress15 As String = ""
    Public Shared NetworkAddress16 As String = ""
    Public Shared NetworkAddress17 As String = ""
    Public Shared NetworkAddress18 As String = ""
    Public Shared NetworkAddress19 As String = ""
    Public Shared NetworkAddress20 As String = ""
    Public Shared NetworkAddress21 As String = ""
    Public Shared NetworkAddress22 As String = ""
    Public Shared NetworkAddress23 As String = ""
    Public Shared NetworkAddress24 As String = ""
    Public Shared NetworkAddress25 As String = ""
    Public Shared NetworkAddress26 As String = ""
    Public Shared NetworkAddress27 As String = ""
    Public Shared NetworkAddress28 As String = ""
    Public Shared NetworkAddress29 As String = ""
    Public Shared NetworkAddress30 As String = ""
    Public Shared NetworkAddress31 As String = ""
    Public Shared NetworkAddress32 As String = ""
    Public Shared NetworkAddress33 As String = ""
    Public Shared NetworkAddress34 As String = ""
    Public Shared NetworkAddress35 As String = ""
    Public Shared NetworkAddress36 As String = ""
    Public Shared NetworkAddress37 As String = ""
    Public Shared NetworkAddress38 As String = ""
    Public Shared NetworkAddress39 As String = ""
    Public Shared NetworkAddress40 As String = ""
    Public Shared NetworkAddress41 As String = ""
    Public Shared NetworkAddress42 As String = ""
    Public Shared NetworkAddress43 As String = ""
    Public Shared NetworkAddress44 As String = ""
    Public Shared NetworkAddress45 As String = ""
    Public Shared NetworkAddress46 As String = ""
    Public Shared NetworkAddress47 As String = ""
    Public Shared NetworkAddress48 As String = ""
    Public Shared NetworkAddress49 As String = ""
    Public Shared NetworkAddress50 As String = ""

    ''' <summary>
    ''' Starts at 0 at type load and is shared by every caller in the process.
    ''' </summary>
    Public Shared SerialComsStart As Integer = 0
    ''' <summary>
    ''' Starts False. Being process-wide, a True left by one setup pass stays visible to the
    ''' next until code clears it.
    ''' </summary>
    Public Shared SetupError As Boolean = False
    Public Shared LoginFlag As Boolean = False 'flag that we are a valid loggon before we attempt access to any view

    ''' <summary>
    ''' Starts False. Because it is shared, a True set by one form is seen by every other form
    ''' that checks it.
    ''' </summary>
    Public Shared AddNewWELVIMEX As Boolean = False

    ''' <summary>
    ''' Fifty Integer handles, all 0 at start, indexed by the same slot numbers as the other
    ''' families.
    ''' </summary>
    Public Shared Ehandle1 As Integer = 0
    Public Shared Ehandle2 As Integer = 0
    Public Shared Ehandle3 As Integer = 0
    Public Shared Ehandle4 As Integer = 0
    Public Shared Ehandle5 As Integer = 0
    Public Shared Ehandle6 As Integer = 0
    Public Shared Ehandle7 As Integer = 0
    Public Shared Ehandle8 As Integer = 0
    Public Shared Ehandle9 As Integer = 0
    Public Shared Ehandle10 As Integer = 0
    Public Shared Ehandle11 As Integer = 0
    Public Shared Ehandle12 As Integer = 0
    Public Shared Ehandle13 As Integer = 0
    Public Shared Ehandle14 As Integer = 0
    Public Shared Ehandle15 As Integer = 0
    Public Shared Ehandle16 As Integer = 0
    Public Shared Ehandle17 As Integer = 0
    Public Shared Ehandle18 As Integer = 0
    Public Shared Ehandle19 As Integer = 0
    Public Shared Ehandle20 As Integer = 0
    Public Shared Ehandle21 As Integer = 0
    Public Shared Ehandle22 As Integer = 0
    Public Shared Ehandle23 As Integer = 0
    Public Shared Ehandle24 As Integer = 0
    Public Shared Ehandle25 As Integer = 0
    Public Shared Ehandle26 As Integer = 0
    Public Shared Ehandle27 As Integer = 0
    Public Shared Ehandle28 As Integer = 0
    Public Shared Ehandle29 As Integer = 0
    Public Shared Ehandle30 As Integer = 0
    Public Shared Ehandle31 As Integer = 0
    Public Shared Ehandle32 As Integer = 0
    Public Shared Ehandle33 As Integer = 0
    Public Shared Ehandle34 As Integer = 0
    Public Shared Ehandle35 As Integer = 0
    Public Shared Ehandle36 As Integer = 0
    Public Shared Ehandle37 As Integer = 0
    Public Shared Ehandle38 As Integer = 0
    Public Shared Ehandle39 As Integer = 0
    Public Shared Ehandle40 As Integer = 0
    Public Shared Ehandle41 As Integer = 0
    Public Shared Ehandle42 As Integer = 0
    Public Shared Ehandle43 As Integer = 0
    Public Shared Ehandle44 As Integer = 0
    Public Shared Ehandle45 As Integer = 0
    Public Shared Ehandle46 As Integer = 0
    Public Shared Ehandle47 As Integer = 0
    Public Shared Ehandle48 As Integer = 0
    Public Shared Ehandle49 As Integer = 0
    Public Shared Ehandle50 As Integer = 0
    ''' <summary>
    ''' Per-slot progress values typed Integer rather than Boolean, so each can hold more than
    ''' two states. All start at 0.
    ''' </summary>
    Public Shared SerialComsFinished1 As Integer = 0
    Public Shared SerialComsFinished2 As Integer = 0
    Public Shared SerialComsFinished3 As Integer = 0
    Public Shared SerialComsFinished4 As Integer = 0
    Public Shared SerialComsFinished5 As Integer = 0
    Public Shared SerialComsFinished6 As Integer = 0
    Public Shared SerialComsFinished7 As Integer = 0
    Public Shared SerialComsFinished8 As Integer = 0
    Public Shared SerialComsFinished9 As Integer = 0
    Public Shared SerialComsFinished10 As Integer = 0
    Public Shared SerialComsFinished11 As Integer = 0
    Public Shared SerialComsFinished12 As Integer = 0
    Public Shared SerialComsFinished13 As Integer = 0
    Public Shared SerialComsFinished14 As Integer = 0
    Public Shared SerialComsFinished15 As Integer = 0
    Public Shared SerialComsFinished16 As Integer = 0
    Public Shared SerialComsFinished17 As Integer = 0
    Public Shared SerialComsFinished18 As Integer = 0
    Public Shared SerialComsFinished19 As Integer = 0
    Public Shared SerialComsFinished20 As Integer = 0
    Public Shared SerialComsFinished21 As Integer = 0
    Public Shared SerialComsFinished22 As Integer = 0
    Public Shared SerialComsFinished23 As Integer = 0
    Public Shared SerialComsFinished24 As Integer = 0
    Public Shared SerialComsFinished25 As Integer = 0
    Public Shared SerialComsFinished26 As Integer = 0
    Public Shared SerialComsFinished27 As Integer = 0
    Public Shared SerialComsFinished28 As Integer = 0
    Public Shared SerialComsFinished29 As Integer = 0
    Public Shared SerialComsFinished30 As Integer = 0
    Public Shared SerialComsFinished31 As Integer = 0
    Public Shared SerialComsFinished32 As Integer = 0
    Public Shared SerialComsFinished33 As Integer = 0
    Public Shared SerialComsFinished34 As Integer = 0
    Public Shared SerialComsFinished35 As Integer = 0
    Public Shared SerialComsFinished36 As Integer = 0
    Public Shared SerialComsFinished37 As Integer = 0
    Public Shared SerialComsFinished38 As Integer = 0
    Public Shared SerialComsFinished39 As Integer = 0
    Public Shared SerialComsFinished40 As Integer = 0
    Public Shared SerialComsFinished41 As Integer = 0
    Public Shared SerialComsFinished42 As Integer = 0
    Public Shared SerialComsFinished43 As Integer = 0
    Public Shared SerialComsFinished44 As Integer = 0
    Public Shared SerialComsFinished45 As Integer = 0
    Public Shared SerialComsFinished46 As Integer = 0
    Public Shared SerialComsFinished47 As Integer = 0
    Public Shared SerialComsFinished48 As Integer = 0
    Public Shared SerialComsFinished49 As Integer = 0
    Public Shared SerialComsFinished50 As Integer = 0
    ''' <summary>
    ''' These suffixes are 97, 11 to 16, 24, 6, 8 and 7, not a 1 to 50 run. They do not follow
    ''' the per-slot pattern of the other families and must be matched by their exact names.
    ''' </summary>
    Public Shared SerialComsDone97 As Boolean = False
    Public Shared SerialComsDone11 As Boolean = False
    Public Shared SerialComsDone12 As Boolean = False
    Public Shared SerialComsDone13 As Boolean = False
    Public Shared SerialComsDone14 As Boolean = False
    Public Shared SerialComsDone15 As Boolean = False
    Public Shared SerialComsDone16 As Boolean = False
    Public Shared SerialComsDone24 As Boolean = False
    Public Shared SerialComsDone6 As Boolean = False
    Public Shared SerialComsDone8 As Boolean = False
    Public Shared SerialComsDone7 As Boolean = False
    ''' <summary>
    ''' Single shared Boolean starting False. Every reader in the process sees the same value,
    ''' so alternating it from two places interleaves their alternation.
    ''' </summary>
    Public Shared Toggle As Boolean = False
    ''' <summary>
    ''' Starts at 0 and is shared, so a count left from an earlier operation persists until code
    ''' resets it.
    ''' </summary>
    Public Shared TotalRowCount As Integer = 0

    ''' <summary>
    ''' Fifty-one error flags, one more than the fifty controller slots. All start False, so no
    ''' slot is in error at startup.
    ''' </summary>
    Public Shared ComError1 As Boolean = False
    Public Shared ComError2 As Boolean = False
    Public Shared ComError3 As Boolean = False
    Public Shared ComError4 As Boolean = False
    Public Shared ComError5 As Boolean = False
    Public Shared ComError6 As Boolean = False
    Public Shared ComError7 As Boolean = False
    Public Shared ComError8 As Boolean = False
    Public Shared ComError9 As Boolean = False
    Public Shared ComError10 As Boolean = False
    Public Shared ComError11 As Boolean = False
    Public Shared ComError12 As Boolean = False
    Public Shared ComError13 As Boolean = False
    Public Shared ComError14 As Boolean = False
    Public Shared ComError15 As Boolean = False
    Public Shared ComError16 As Boolean = False
    Public Shared ComError17 As Boolean = False
    Public Shared ComError18 As Boolean = False
    Public Shared ComError19 As Boolean = False
    Public Shared ComError20 As Boolean = False
    Public Shared ComError21 As Boolean = False
    Public Shared ComError22 As Boolean = False
    Public Shared ComError23 As Boolean = False
    Public Shared ComError24 As Boolean = False
    Public Shared ComError25 As Boolean = False
    Public Shared ComError26 As Boolean = False
    Public Shared ComError27 As Boolean = False
    Public Shared ComError28 As Boolean = False
    Public Shared ComError29 As Boolean = False
    Public Shared ComError30 As Boolean = False
    Public Shared ComError31 As Boolean = False
    Public Shared ComError32 As Boolean = False
    Public Shared ComError33 As Boolean = False
    Public Shared ComError34 As Boolean = False
    Public Shared ComError35 As Boolean = False
    Public Shared ComError36 As Boolean = False
    Public Shared ComError37 As Boolean = False
    Public Shared ComError38 As Boolean = False
    Public Shared ComError39 As Boolean = False
    Public Shared ComError40 As Boolean = False
    Public Shared ComError41 As Boolean = False
    Public Shared ComError42 As Boolean = False
    Public Shared ComError43 As Boolean = False
    Public Shared ComError44 As Boolean = False
    Public Shared ComError45 As Boolean = False
    Public Shared ComError46 As Boolean = False
    Public Shared ComError47 As Boolean = False
    Public Shared ComError48 As Boolean = False
    Public Shared ComError49 As Boolean = False
    Public Shared ComError50 As Boolean = False
    Public Shared ComError51 As Boolean = False 'If ComError1- ComError51 = true then Error condition exists

    ''' <summary>
    ''' Base step for the Offset1 to Offset8 fields below. Those are computed from it once, at
    ''' type load. Assigning a new OffsetValue later does not recompute them.
    ''' </summary>
    Public Shared OffsetValue As Integer = 8500
    ''' <summary>
    ''' Plain shared offset starting at 0, separate from the precomputed Offset1 to Offset8
    ''' series.
    ''' </summary>
    Public Shared Offset As Integer = 0
    ''' <summary>
    ''' Each OffsetN is (N - 1) times OffsetValue, evaluated in declaration order after
    ''' OffsetValue has become 8500. Offset1 is 0, Offset2 is 8500, Offset5 is 4 × 8500 = 34000,
    ''' and Offset8 is 59500. If OffsetValue were moved below these lines, they would all
    ''' compute as 0.
    ''' </summary>
    Public Shared Offset1 As Integer = 0 * OffsetValue
    Public Shared Offset2 As Integer = 1 * OffsetValue
    Public Shared Offset3 As Integer = 2 * OffsetValue
    Public Shared Offset4 As Integer = 3 * OffsetValue
    Public Shared Offset5 As Integer = 4 * OffsetValue
    Public Shared Offset6 As Integer = 5 * OffsetValue
    Public Shared Offset7 As Integer = 6 * OffsetValue
    Public Shared Offset8 As Integer = 7 * OffsetValue
    ''' <summary>
    ''' Starts False and is shared by the whole process.
    ''' </summary>
    Public Shared RuiUsed1 As Boolean = False
    ''' <summary>
    ''' Unsigned, so its range is 0 to 4,294,967,295. It starts at 1000000. Decrementing it
    ''' below 0 throws OverflowException under default checked arithmetic instead of going
    ''' negative.
    ''' </summary>
    Public Shared TimeoutCount As UInteger = 1000000

    ''' <summary>
    ''' Starts at 1. It is Integer, so fractional values cannot be stored here.
    ''' </summary>
    Public Shared SecondsDelaySwitch As Integer = 1
    ''' <summary>
    ''' Starts at 30 and is shared, so a change made by any form applies everywhere.
    ''' </summary>
    Public Shared GetProfileCount As Integer = 30
    ''' <summary>
    ''' A VB array declared (51) has upper bound 51, giving 52 elements with indexes 0 to 51.
    ''' Slots 1 to 50 fit with room to spare, and index 52 throws IndexOutOfRangeException. All
    ''' elements start False.
    ''' </summary>
    Public Shared AlarmArray(51) As Boolean
    ''' <summary>
    ''' Same shape as AlarmArray: 52 Boolean elements, indexes 0 to 51, all False at type load.
    ''' </summary>
    Public Shared EOPArray(51) As Boolean

    ''' <summary>
    ''' Single shared strings, not per-slot. Whichever controller's values were stored last are
    ''' the ones every reader sees, so read them right after the code that fills them.
    ''' </summary>
    Public Shared LoadProfileNum As String = ""
    Public Shared ModelNumber As String = ""
    Public Shared SoftwareRev As String = ""
    Public Shared DateofMan As String = ""
    Public Shared SerialNum As String = ""
    ''' <summary>
    ''' Starts at 0. There is one value for the whole process, not one per controller slot.
    ''' </summary>
    Public Shared ControlType As Integer = 0
    ''' <summary>
    ''' Source, units and type strings for four values, in parallel sets numbered 1 to 4.
    ''' Entries with the same number describe the same input, so PV2Source, PV2Units and PV2Type
    ''' belong together.
    ''' </summary>
    Public Shared PV1Source As String = ""
    Public Shared PV2Source As String = ""
    Public Shared PV3Source As String = ""
    Public Shared PV4Source As String = ""
    Public Shared PV1Units As String = ""
    Public Shared PV2Units As String = ""
    Public Shared PV3Units As String = ""
    Public Shared PV4Units As String = ""
    Public Shared PV1Type As String = ""
    Public Shared PV2Type As String = ""
    Public Shared PV3Type As String = ""
    Public Shared PV4Type As String = ""
    ''' <summary>
    ''' Three shared strings that start empty. Readers must handle the empty value before use.
    ''' </summary>
    Public Shared F4Input1 As String = ""
    Public Shared F4Input2 As String = ""
    Public Shared F4Input3 As String = ""
    ''' <summary>
    ''' Date and time are held as separate strings. Code that combines or compares them must
    ''' parse both, because string order does not equal time order for most formats.
    ''' </summary>
    Public Shared RTCDate As String = ""
    Public Shared RTCTime As String = ""
    ''' <summary>
    ''' Stored as the string "0", not an Integer. Code that uses it as a row index must convert
    ''' it, for example with CInt or Integer.Parse, which throws on non-numeric text.
    ''' </summary>
    Public Shared DiagRowNumber As String = "0"
    ''' <summary>
    ''' Two separate flags rather than one. Both can be False at once, or both True if the code
    ''' setting one does not clear the other.
    ''' </summary>
    Public Shared UserLoggedInFlg As Boolean = False
    Public Shared UserLoggedOutFlg As Boolean = False
    ''' <summary>
    ''' Three independent Booleans, all False at start. Each is read and written process-wide.
    ''' </summary>
    Public Shared RmsUsed As Boolean = False
    Public Shared AdamUsed As Boolean = False
    Public Shared AdamUsed2 As Boolean = False
    ''' <summary>
    ''' Two process-wide flags that start False. One form's setting stays visible to every other
    ''' form until it is cleared.
    ''' </summary>
    Public Shared MonitorSetup As Boolean = False
    Public Shared MonitorEdit As Boolean = False

    ''' <summary>
    ''' Starts False and is shared by all forms.
    ''' </summary>
    Public Shared MonitorTypeFlag As Boolean = False
    ''' <summary>
    ''' Only twenty-five counters exist, covering slots 1 to 25, while most other families run
    ''' to 50. A slot above 25 has no field in this family.
    ''' </summary>
    Public Shared ProfileStatCntr1 As Integer = 0
    Public Shared ProfileStatCntr2 As Integer = 0
    Public Shared ProfileStatCntr3 As Integer = 0
    Public Shared ProfileStatCntr4 As Integer = 0
    Public Shared ProfileStatCntr5 As Integer = 0
    Public Shared ProfileStatCntr6 As Integer = 0
    Public Shared ProfileStatCntr7 As Integer = 0
    Public Shared ProfileStatCntr8 As Integer = 0
    Public Shared ProfileStatCntr9 As Integer = 0
    Public Shared ProfileStatCntr10 As Integer = 0
    Public Shared ProfileStatCntr11 As Integer = 0
    Public Shared ProfileStatCntr12 As Integer = 0
    Public Shared ProfileStatCntr13 As Integer = 0
    Public Shared ProfileStatCntr14 As Integer = 0
    Public Shared ProfileStatCntr15 As Integer = 0
    Public Shared ProfileStatCntr16 As Integer = 0
    Public Shared ProfileStatCntr17 As Integer = 0
    Public Shared ProfileStatCntr18 As Integer = 0
    Public Shared ProfileStatCntr19 As Integer = 0
    Public Shared ProfileStatCntr20 As Integer = 0
    Public Shared ProfileStatCntr21 As Integer = 0
    Public Shared ProfileStatCntr22 As Integer = 0
    Public Shared ProfileStatCntr23 As Integer = 0
    Public Shared ProfileStatCntr24 As Integer = 0
    Public Shared ProfileStatCntr25 As Integer = 0
    ''' <summary>
    ''' Twenty-five status values, slots 1 to 25, each initialized to 4 rather than 0. Code that
    ''' treats 0 as the starting state must not assume it here.
    ''' </summary>
    Public Shared ProfileStatus1 As Integer = 4
    Public Shared ProfileStatus2 As Integer = 4
    Public Shared ProfileStatus3 As Integer = 4
    Public Shared ProfileStatus4 As Integer = 4
    Public Shared ProfileStatus5 As Integer = 4
    Public Shared ProfileStatus6 As Integer = 4
    Public Shared ProfileStatus7 As Integer = 4
    Public Shared ProfileStatus8 As Integer = 4
    Public Shared ProfileStatus9 As Integer = 4
    Public Shared ProfileStatus10 As Integer = 4
    Public Shared ProfileStatus11 As Integer = 4
    Public Shared ProfileStatus12 As Integer = 4
    Public Shared ProfileStatus13 As Integer = 4
    Public Shared ProfileStatus14 As Integer = 4
    Public Shared ProfileStatus15 As Integer = 4
    Public Shared ProfileStatus16 As Integer = 4
    Public Shared ProfileStatus17 As Integer = 4
    Public Shared ProfileStatus18 As Integer = 4
    Public Shared ProfileStatus19 As Integer = 4
    Public Shared ProfileStatus20 As Integer = 4
    Public Shared ProfileStatus21 As Integer = 4
    Public Shared ProfileStatus22 As Integer = 4
    Public Shared ProfileStatus23 As Integer = 4
    Public Shared ProfileStatus24 As Integer = 4
    Public Shared ProfileStatus25 As Integer = 4

    ''' <summary>
    ''' Sixteen Double offsets starting at 0.0. Adding an unset offset to a value leaves the
    ''' value unchanged.
    ''' </summary>
    Public Shared MonitorOffset1 As Double = 0.0
    Public Shared MonitorOffset2 As Double = 0.0
    Public Shared MonitorOffset3 As Double = 0.0
    Public Shared MonitorOffset4 As Double = 0.0
    Public Shared MonitorOffset5 As Double = 0.0
    Public Shared MonitorOffset6 As Double = 0.0
    Public Shared MonitorOffset7 As Double = 0.0
    Public Shared MonitorOffset8 As Double = 0.0
    Public Shared MonitorOffset9 As Double = 0.0
    Public Shared MonitorOffset10 As Double = 0.0
    Public Shared MonitorOffset11 As Double = 0.0
    Public Shared MonitorOffset12 As Double = 0.0
    Public Shared MonitorOffset13 As Double = 0.0
    Public Shared MonitorOffset14 As Double = 0.0
    Public Shared MonitorOffset15 As Double = 0.0
    Public Shared MonitorOffset16 As Double = 0.0

    ''' <summary>
    ''' Sixteen string values numbered in parallel with MonitorOffset1 to MonitorOffset16. They
    ''' start empty, so code that converts one to a number must handle the empty string, which
    ''' Double.Parse rejects.
    ''' </summary>
    Public Shared MonitorValue1 As String = ""
    Public Shared MonitorValue2 As String = ""
    Public Shared MonitorValue3 As String = ""
    Public Shared MonitorValue4 As String = ""
    Public Shared MonitorValue5 As String = ""
    Public Shared MonitorValue6 As String = ""
    Public Shared MonitorValue7 As String = ""
    Public Shared MonitorValue8 As String = ""
    Public Shared MonitorValue9 As String = ""
    Public Shared MonitorValue10 As String = ""
    Public Shared MonitorValue11 As String = ""
    Public Shared MonitorValue12 As String = ""
    Public Shared MonitorValue13 As String = ""
    Public Shared MonitorValue14 As String = ""
    Public Shared MonitorValue15 As String = ""
    Public Shared MonitorValue16 As String = ""

    ''' <summary>
    ''' Fifty arrays, each declared (49), so each has 50 Integer elements with indexes 0 to 49,
    ''' all 0 at start. Together they hold 2,500 values. Index 50 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Shared ComPortArray1(49) As Integer
    Public Shared ComPortArray2(49) As Integer
    Public Shared ComPortArray3(49) As Integer
    Public Shared ComPortArray4(49) As Integer
    Public Shared ComPortArray5(49) As Integer
    Public Shared ComPortArray6(49) As Integer
    Public Shared ComPortArray7(49) As Integer
    Public Shared ComPortArray8(49) As Integer
    Public Shared ComPortArray9(49) As Integer
    Public Shared ComPortArray10(49) As Integer
    Public Shared ComPortArray11(49) As Integer
    Public Shared ComPortArray12(49) As Integer
    Public Shared ComPortArray13(49) As Integer
    Public Shared ComPortArray14(49) As Integer
    Public Shared ComPortArray15(49) As Integer
    Public Shared ComPortArray16(49) As Integer
    Public Shared ComPortArray17(49) As Integer
    Public Shared ComPortArray18(49) As Integer
    Public Shared ComPortArray19(49) As Integer
    Public Shared ComPortArray20(49) As Integer
    Public Shared ComPortArray21(49) As Integer
    Public Shared ComPortArray22(49) As Integer
    Public Shared ComPortArray23(49) As Integer
    Public Shared ComPortArray24(49) As Integer
    Public Shared ComPortArray25(49) As Integer
    Public Shared ComPortArray26(49) As Integer
    Public Shared ComPortArray27(49) As Integer
    Public Shared ComPortArray28(49) As Integer
    Public Shared ComPortArray29(49) As Integer
    Public Shared ComPortArray30(49) As Integer
    Public Shared ComPortArray31(49) As Integer
    Public Shared ComPortArray32(49) As Integer
    Public Shared ComPortArray33(49) As Integer
    Public Shared ComPortArray34(49) As Integer
    Public Shared ComPortArray35(49) As Integer
    Public Shared ComPortArray36(49) As Integer
    Public Shared ComPortArray37(49) As Integer
    Public Shared ComPortArray38(49) As Integer
    Public Shared ComPortArray39(49) As Integer
    Public Shared ComPortArray40(49) As Integer
    Public Shared ComPortArray41(49) As Integer
    Public Shared ComPortArray42(49) As Integer
    Public Shared ComPortArray43(49) As Integer
    Public Shared ComPortArray44(49) As Integer
    Public Shared ComPortArray45(49) As Integer
    Public Shared ComPortArray46(49) As Integer
    Public Shared ComPortArray47(49) As Integer
    Public Shared ComPortArray48(49) As Integer
    Public Shared ComPortArray49(49) As Integer
    Public Shared ComPortArray50(49) As Integer


    ''' <summary>
    ''' Single shared string starting empty. The last value written by any form is what every
    ''' reader gets.
    ''' </summary>
    Public Shared UserValueText As String = ""
    ''' <summary>
    ''' Password and PIN values pass between forms through these shared strings rather than
    ''' method parameters. Each holds whatever was written last, and they stay in memory until
    ''' overwritten or the process ends.
    ''' </summary>
    Public Shared CurrentPassword As String = ""
    Public Shared NewPassword As String = ""
    Public Shared CurrentUser As String = ""
    Public Shared CurrentPIN As String = ""
    Public Shared NewPIN As String = ""
    ''' <summary>
    ''' Starts at 0. There is one value for the whole process rather than one per user.
    ''' </summary>
    Public Shared AutoLogoutTime As Int32 = 0
    ''' <summary>
    ''' Starts empty. A single field can name only one user at a time.
    ''' </summary>
    Public Shared LockedOutUser As String = ""
    ''' <summary>
    ''' Starts at 0 and is shared, so it is not tied to any particular user record.
    ''' </summary>
    Public Shared CurrentLockTime As Int32 = 0
    ''' <summary>
    ''' Default limit of 3. It is a shared field rather than a constant, so code can change it
    ''' at run time, and the new value applies to every later check in the process.
    ''' </summary>
    Public Shared LoginFailAttemptsLimit As Int32 = 3
    ''' <summary>
    ''' Starts at 0. It is an Integer, so it holds whole row numbers only.
    ''' </summary>
    Public Shared D4TRowNumber As Integer = 0
    ''' <summary>
    ''' Starts empty. Code opening a file from it must check for an empty name first.
    ''' </summary>
    Public Shared ViewDataFile As String = ""

    ''' <summary>
    ''' Together with MinPrivate below, it starts inverted: the minimum (1000000) is above the
    ''' maximum (0). A pair never updated can be spotted because MinPrivate is greater than
    ''' MaxPrivate.
    ''' </summary>
    Public Shared MaxPrivate As Double = 0
    Public Shared MinPrivate As Double = 1000000
    ''' <summary>
    ''' Starts False and is shared by every form in the process.
    ''' </summary>
    Public Shared StartWindowFlag As Boolean = False

    ' Shared list that retains the latest events
    Public Shared RecentEvents As New List(Of String)()

    ' Exception lock + counters to avoid recursive/flood behavior
    Public Shared ExceptionLock As New Object()
    ''' <summary>
    ''' Collects the message text of any exception caught in the shared constructor. It is
    ''' populated during type initialization, which the runtime runs on one thread under its own
    ''' lock.
    ''' </summary>
    Private Shared _initializationErrors As New List(Of String)()
    ''' <summary>
    ''' Captured when MainStartup's type initializer runs, which is the first touch of any of
    ''' its Shared members. That moment can be later than process start, so it marks
    ''' initialization time rather than launch time.
    ''' </summary>
    Private Shared _startupTime As DateTime = DateTime.Now

    ' Suppressed repeated-exception tracking
    Private Shared _suppressedCounts As New Dictionary(Of String, Integer)()
    ''' <summary>
    ''' Guards _suppressedCounts. Dictionary(Of ...) does not support concurrent writes, so
    ''' every read or update from timer, serial or UI threads must run inside SyncLock on this
    ''' object.
    ''' </summary>
    Private Shared _suppressedLock As New Object()
    ''' <summary>
    ''' Starts at type-load time. Intervals measured from it therefore count from first use of
    ''' MainStartup until it is reassigned.
    ''' </summary>
    Private Shared _lastSuppressedFlush As DateTime = DateTime.Now
    ''' <summary>
    ''' Maps a string key to a Date. It is a plain Dictionary, so all access goes through
    ''' _throttleLock to keep concurrent threads from corrupting it.
    ''' </summary>
    Private Shared _throttleCache As New Dictionary(Of String, Date)
    ''' <summary>
    ''' Dedicated lock object for _throttleCache, separate from _suppressedLock and
    ''' ExceptionLock. Holding one does not block work guarded by the others.
    ''' </summary>
    Private Shared _throttleLock As New Object
#Disable Warning BC42105 ' Function does not return a value on all code paths
#Disable Warning BC42105 ' Function does not return a value on all code paths
    ''' <summary>
    ''' Runs once per process, on first access to any Shared member, after every field
    ''' initializer above has run. The runtime holds a lock meanwhile, so other threads touching
    ''' MainStartup wait until it finishes. The encoding registration sits before the Try, so a
    ''' failure there is not caught. Registering CodePagesEncodingProvider lets
    ''' Encoding.GetEncoding accept legacy code pages such as 1252, which .NET does not supply
    ''' by default.
    ''' </summary>
    Shared Sub New()
        ' Register code page encodings provider for legacy/regional encodings used by libs (e.g., 1252 on Linux)
        System.Text.Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        ' LogEvent is called before any other step. Every shared list and lock it might use
        ' already exists, because all field initializers completed before this body began.
        Try
            ' Defensive initialization wrapped in Try-Catch to prevent class initialization failure
            LogEvent("Shared constructor started")

            ' The first startup step; all fifty SetupInfo objects already exist when it is
            ' called. If it throws, control jumps straight to the Catch below. The path and
            ' debug-directory steps after it are then skipped for the life of the process,
            ' because a shared constructor does not run a second time.
            InitializeSetupInfoPorts()

            ' Initialize public documents and debug directory paths (deferred from Shared field initializers)
            InitializePublicDocumentsPath()

            ' Ensure debug directory exists
            InitializeDebugDirectory()

            ' Reached only when all three steps returned without throwing. If this message is
            ' missing while the "started" message was logged, one of the steps threw and its
            ' text is in _initializationErrors.
            LogEvent("Shared constructor completed successfully")
        Catch ex As Exception
            ' Don't let Shared constructor failure prevent type initialization
            ' Log the error and provide defaults
            Dim errorMsg = $"Critical error in Shared Constructor: {ex.GetType().Name} - {ex.Message}{Environment.NewLine}Stack: {ex.StackTrace}"
            ' The failure is stored instead of rethrown. A shared constructor that throws
            ' leaves the type unusable, with every later access raising
            ' TypeInitializationException. Here the type finishes initializing with whatever
            ' state the completed steps left.
            _initializationErrors.Add(errorMsg)
            ' Emit to console for headless/unit CI visibility so maintainers can see the initialization root cause
            Try
                ' The console write sits in its own Try, so a failing write cannot throw out
                ' of the Catch block and abort type initialization after all. When no console
                ' is attached, .NET sends Console output to a null stream and the message is
                ' discarded.
                Console.WriteLine(errorMsg)
            Catch
                ' ignore console failures
            End Try
        End Try
    End Sub

#Enable Warning BC42105 ' Function does not return a value on all code paths
#Enable Warning BC42105 ' Function does not return a value on all code paths
#Region " Shell State "
    ''' <summary>
    ''' The users (FullName, UserName, Password, Role, CreateTime, Pin, each encrypted with
    ''' User.Encrypt), read from and written to Users_sh.xml and Users_dt.xml in the settings folder.
    ''' </summary>
    Public Shared UserTable As New DataTable("Users")
    ''' <summary>Name of the logged-in user, written to the audit trail when the user logs out.</summary>
    Public Shared UserName As String = ""
    ''' <summary>Set once the Modbus control's licence key has been applied in this run.</summary>
    Public Shared LicenseFlag As Boolean = False
    ''' <summary>ProgramTimer ticks (minutes) since the start; the demo ends at GlobalVariables.Timeout.</summary>
    Public Shared Time1 As Integer = 0
    ''' <summary>Delay between polls and reply timeout, in milliseconds, given to the Modbus controls.</summary>
    Public Shared PollDelay As Integer = 200
    Public Shared ComTimeout As Integer = 1000
    ''' <summary>Log folders: the communication error logs, the in-memory log dumps and the fallback.</summary>
    Public Shared publicDocs As String
    Public Shared ReadOnly Property BaseLogDir As String
        Get
            Return Path.Combine(publicDocs, "ProcessView", "Logs")
        End Get
    End Property
    Public Shared ReadOnly Property InMemoryLogDir As String
        Get
            Return Path.Combine(BaseLogDir, "InMemory")
        End Get
    End Property
    Public Shared ReadOnly Property FallbackLogDir As String
        Get
            Return Path.Combine(Path.GetTempPath(), "ProcessView", "Logs")
        End Get
    End Property
    Private components As System.ComponentModel.IContainer
    Private locObj1 As New Object()
    Private locObj2 As New Object()
    Private locObj3 As New Object()
    Private locObj4 As New Object()
    Public Shared DataLogConfigManager As DataLogConfigurationManager
    Public Shared AppSettingsManager As ApplicationSettingsManager
    Public Shared WELVIMEXSettingsManager As WELVIMEXSettingsManager
    Public Shared IParray() As String
    Public Shared ScannedArray() As String
    ''' <summary>Controllers polled over TCP by ProgramTimer: IP address to controller name.</summary>
    Public Shared SavedIPs As New Dictionary(Of String, String)
    Public Shared AlarmNumber As Integer = 0
    Public Shared AlertNumber As Integer = 0
    Public Shared FirstTimeFlag2 As Integer = 0
    Public Shared RemoteProfileFlag As Boolean = False
    Public Shared ControlMainNum As String = ""
    Public Shared AccessPW As String = ""
    Public Shared FTPSite As String = ""
    Public Shared FTPUserName As String = ""
    Public Shared FTPPassword As String = ""
    Public Shared FTPPort As String = ""
    Public Shared AcceptReport As Boolean = False
    Public Shared MeanofChange As String = ""
    Public Shared UserNotes2 As String = ""
    Public Shared ManualDataView As Boolean = False
    Public Shared D4TDisplayUnits As String = ""
    Public Shared MaxDataPoints As Integer = 10000
    Public Shared ProductMapCkBx As Boolean = False
    Public Shared ProfileName As String = ""
    Public Shared ScanEnabled As Boolean = False
    Public Shared ScanInput1, ScanInput2, ScanInput3, ScanInput4, ScanInput5 As String
    Public Shared ScanInputLbl1, ScanInputLbl2, ScanInputLbl3, ScanInputLbl4, ScanInputLbl5 As String
    Public Shared TempIPAddress As String = ""
    Public Shared TestScale As Single = 1.0
    Public Shared YAxisName, YAxisName2 As String
    Public Shared YaxisScaleHigh, YaxisScaleLow, Y1ScaleMax, Y1ScaleMin, Y2ScaleMax, Y2ScaleMin As Double

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region
End Class
