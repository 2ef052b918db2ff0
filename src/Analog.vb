Imports Profile.Functions

Partial Public Class Analog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The channel labels come in triples that share a numeric suffix: an AInLbl name label, an
    ''' AinValueLbl value label and a UnitLbl unit label.
    ''' </summary>
    Friend WithEvents AInLbl52 As Label
    Friend WithEvents UnitLbl51 As Label
    Friend WithEvents AinValueLbl51 As Label
    Friend WithEvents AInLbl51 As Label
    Friend WithEvents UnitLbl64 As Label
    Friend WithEvents AinValueLbl64 As Label
    Friend WithEvents AInLbl64 As Label
    Friend WithEvents UnitLbl63 As Label
    Friend WithEvents AinValueLbl63 As Label
    Friend WithEvents AInLbl63 As Label
    Friend WithEvents UnitLbl62 As Label
    Friend WithEvents AinValueLbl62 As Label
    Friend WithEvents AInLbl62 As Label
    Friend WithEvents UnitLbl61 As Label
    Friend WithEvents AinValueLbl61 As Label
    Friend WithEvents AInLbl61 As Label
    Friend WithEvents WELVIMEXNameLbl As Label
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents EditMenu As ToolStripMenuItem
    Friend WithEvents FontMenu As ToolStripMenuItem
    Friend WithEvents SeparatorLine As ToolStripMenuItem
    Friend WithEvents SaveMenu As ToolStripMenuItem
    Friend WithEvents StartupMenu As ToolStripMenuItem

    ''' <summary>
    ''' Created by the field initializer, so every instance gets its own AxMbaxp control, including
    ''' one built with the parameterless constructor.
    ''' </summary>
    Private ComPort As New AxMBAXPLib.AxMbaxp
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private Limit As Limit
    Private ViewData As ViewData
    Private SetupEdit As SetupEdit
    Private F4SetupEdit As F4SetupEdit
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private SetupGraph As SetupGraph
    Private PMSetupEdit As PMSetupEdit
    Private DataLogSettingsTemp As DataLogSettings
    Private Variables As Variables
    Private AnalogRef As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr
    Private Tolerance As Tolerance
    Private PidSets As PidSets
    ' Window messages and system commands handled in WndProc.
    Private Const WM_NCHITTEST As Integer = &H84
    Private Const WM_GETMINMAXINFO As Integer = &H24
    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const SC_MINIMIZE As Integer = &HF020
    Private Const SC_MAXIMIZE As Integer = &HF030
    Private Const SC_RESTORE As Integer = &HF120
    Private FileName As String = ""
    Private TempValue As String = ""
    Private MouseToggle As Boolean = False
    Private SelectedLabel As Label = Nothing 'used for edit mode, keeps track of which label is selected
    Private EditMode As Boolean = False
    Private HideFlag As Boolean = False 'used for hiding and showing labels
    ''' <summary>
    ''' HTLEFT is a constant, so this initializer can use it even though it is declared further
    ''' down; GridSize starts at 10.
    ''' </summary>
    Private GridSize As Integer = HTLEFT
    ''' <summary>
    ''' Worked out once per instance: the all-users application data folder with
    ''' ProcessView\Settings appended.
    ''' </summary>
    Private folderPath = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
    Private wasMinimized As Boolean = False
    Private labelPositionsBeforeMinimize As New Dictionary(Of String, Point)()
    Private CurrentEditState As EditState = EditState.None

    ''' <summary>
    ''' Starts disabled, so it never ticks until other code enables it; after that it ticks every
    ''' 100 ms.
    ''' </summary>
    Private WithEvents ResizeTimer As New Timer() With {.Interval = 100, .Enabled = False}
    Private isLoaded As Boolean = True
    Private isEditMode As Boolean = False
    ' hitbox константы
    Private Const HTLEFT As Integer = 10
    Private isResizingProgrammatically As Boolean = False
    ''' <summary>
    ''' Starts at 400 by 300, the same as cachedMinimumSize and twice minWidth and minHeight.
    ''' </summary>
    Private lastValidSize As New Size(400, 300)
    Private isInitializing As Boolean = False
    Private minWidth As Integer = 200
    Private minHeight As Integer = 100
    Private isResizing As Boolean = False
    Private originalLabelPositions As New Dictionary(Of String, Point)()

    Private cachedMinimumSize As Size = New Size(400, 300)
    ''' <summary>
    ''' Size.Empty is 0 by 0 until a real size is stored.
    ''' </summary>
    Private previousFormSize As Size = Size.Empty
    Private isInitialLoad As Boolean = False
    Private _sourceTable As DataTable


    ' Конструкторы: с таблицей и без (по умолчанию)
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' InitializeComponent runs first so the designer controls exist before any state is set; the
    ''' parameterless constructor leaves the table, owner and setup info as Nothing and FileName
    ''' empty.
    ''' </summary>
    Public Sub New(ByVal sourceTable As DataTable, ByVal ownerMain1 As Main1, ByVal setupInfoValue As SetupInfo, ByVal fileNameValue As String)
        InitializeComponent()
        ' Only the DataTable reference is stored, so later changes to the caller's table show up
        ' here.
        _sourceTable = sourceTable
        ControlMain = ownerMain1
        SetupInfoTemp = setupInfoValue
        FileName = fileNameValue
    End Sub
End Class
