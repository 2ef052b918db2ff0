Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MCT4Setup
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents OutButton3 As Button
    Friend WithEvents OutButton2 As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents OutButton1 As Button
    Friend WithEvents ControlLbl As Label
    Friend WithEvents LimitCkBx As CheckBox
    Friend WithEvents CtrlTypeCmBx As ComboBox
    Friend WithEvents ReadOnly8 As CheckBox
    Friend WithEvents ReadOnly7 As CheckBox
    Friend WithEvents EventText8 As TextBox
    Friend WithEvents EventText7 As TextBox
    Friend WithEvents OutButton8 As Button
    Friend WithEvents OutButton7 As Button
    Friend WithEvents ReadOnly9 As CheckBox
    Friend WithEvents EventText9 As TextBox
    Friend WithEvents OutButton9 As Button
    Friend WithEvents AlarmPage As TabPage
    Friend WithEvents Info2Lbl As Label
    ''' <summary>
    ''' Alarm names use eight text box fields and eight checkbox fields, numbered 1 to 8.
    ''' </summary>
    Friend WithEvents AlmTxBx8 As TextBox
    Friend WithEvents AlmTxBx7 As TextBox
    Friend WithEvents AlmTxBx6 As TextBox
    Friend WithEvents AlmTxBx5 As TextBox
    Friend WithEvents AlmTxBx4 As TextBox
    Friend WithEvents AlmTxBx3 As TextBox
    Friend WithEvents AlmTxBx2 As TextBox
    Friend WithEvents AlmTxBx1 As TextBox
    Friend WithEvents TitleLbl As Label
    Friend WithEvents AlmCkBx8 As CheckBox
    Friend WithEvents AlmCkBx7 As CheckBox
    Friend WithEvents AlmCkBx6 As CheckBox
    Friend WithEvents AlmCkBx5 As CheckBox
    Friend WithEvents AlmCkBx4 As CheckBox
    Friend WithEvents AlmCkBx3 As CheckBox
    Friend WithEvents AlmCkBx2 As CheckBox
    Friend WithEvents AlmCkBx1 As CheckBox
    Friend WithEvents CntrlUnitLbl3 As Label
    Friend WithEvents CntrlUnitLbl2 As Label
    Friend WithEvents CntrlUnitLbl1 As Label

    Private ControlMainName As String
    Private FileName1 As String = "" 'Shared variable for the filename that will be shared with the turbine
    Private ErrorCode As Integer ' error  code 0 means no error, 1 is error
    ''' <summary>
    ''' A single TabPage built with the form; it is not placed in any control here, so it stays off
    ''' screen until it is added to a TabControl.
    ''' </summary>
    Private NewTab As New TabPage 'create new tab that will be called on to create the next page in the tab flow
    Private MonitorExists As Boolean
    ''' <summary>
    ''' Built by a field initializer, so the ActiveX wrapper exists before InitializeComponent runs;
    ''' it is not added to the components container, so the Dispose below does not release it.
    ''' </summary>
    Private ComPort As New AxMBAXPLib.AxMbaxp
    ''' <summary>
    ''' Starts as Nothing; an instance must be assigned before it is used.
    ''' </summary>
    Private ControlMain As Main1 'New instance of the page to initiate communication
    Private SetupInfoTemp As SetupInfo
    Private Alarm1 As Alarm1 'dynamic alarm tab space 1
    Private Alarm2 As Alarm2 'dynamic 2
    Private Limit As Limit 'dynamic limit page
    Private SetupGraph As SetupGraph 'new graph to show on setup
    Private Tune As Tune 'dynamic tune page, temporary (will allow it to create dynamicly)
    ''' <summary>
    ''' Reading My.Forms.IDataLogSetup1 returns the project's default instance of that form and
    ''' creates it on first access, so this window and any other code using that property work on
    ''' the same object rather than a private copy.
    ''' </summary>
    Private DataLogSetup As DataLogSetup = My.Forms.IDataLogSetup1 'dynamic datalogsetup page
    Private SoftAlarms As SoftAlarms 'dynamic softwarealarm page
    Private ProfileEditor As ProfileEditor 'dynamic profileedit save page
    Private ViewData As ViewData 'view data page that will open a new window, but will require the same instance as edit page at time of viewing
    Private F4SetupEdit As F4SetupEdit
    Private SetupEdit As SetupEdit
    Private FileName As String = "" 'used to collect the file name to constantly pass along in case it is added to the database (instead of passing in a function)
    Private PMSetupEdit As PMSetupEdit
    Private DataLogSettingsTemp As DataLogSettings
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr
    Private FirstTimeFlag As Boolean = False
    ''' <summary>
    ''' An empty list is created for each form instance; it holds no workers until code adds them.
    ''' </summary>
    Private workers As New List(Of BackgroundWorker)
    Private MenuMgrTemp As New MenuMgr
    ''' <summary>
    ''' Declared as the untyped Array base class, so elements read from it come back as Object and
    ''' need conversion before use.
    ''' </summary>
    Private myPort As Array 'for serial por connection check
    Private SaveSetupInfo As SetupInfo
    ''' <summary>
    ''' The three menu flags start True on every new form and stay that way until other code sets
    ''' them False.
    ''' </summary>
    Public TuneMenu As Boolean = True
    Public Alarm14Menu As Boolean = True
    Public Alarm58Menu As Boolean = True
    ''' <summary>
    ''' Filled by calling LocalIPs during construction; VB runs field initializers after the base
    ''' constructor and before InitializeComponent, so the array is ready before any control exists,
    ''' and an exception from LocalIPs stops the form from being created.
    ''' </summary>
    Public IParray As String() = LocalIPs() 'IP address array for scanning
    Public ScannedArray As String() 'scanned array for scanning on network
    Public ListBoxFlag As Boolean = False 'Flag for Scan Network button
    ''' <summary>
    ''' Starts True, while IPfoundFlag starts False; both are public, so pages holding this form can
    ''' read or reset them.
    ''' </summary>
    Public ControllerExists As Boolean = True 'for the reault of a search loop for the controller
    Public ScanErrorFlag As Boolean = True 'for faster error detection check
    Public IPfoundFlag As Boolean = False 'to signal whether the F4 was found
    Public IsLoaded As Boolean = False
    Public WELVIMEXConfig As String = "" 'Temp shared var to see what WELVIMEX model is currently loaded in profile
    Public Cascade1 As Boolean = False
    Public Cascade2 As Boolean = False
    ''' <summary>
    ''' Limit usage is held as text starting at "NO" rather than as a Boolean, and the matching slot
    ''' numbers below start at 0.
    ''' </summary>
    Public LimitUsed1 As String = "NO"
    Public LimitUsed2 As String = "NO"
    Public LimitSlotNum1 As Int32 = 0
    Public LimitSlotNum2 As Int32 = 0

    ''' <summary>
    ''' The designer-generated InitializeComponent builds and lays out every control, and no field
    ''' above that names a control can be used before this call returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form dispose still runs even if disposing the
        ' components container throws.
        Try
            ' disposing is False when this runs from the finalizer, where other managed objects
            ' may already be gone, so the container is released only on an explicit Dispose;
            ' AndAlso stops before the dereference when components is Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passes the same flag on so that the Form base class releases its window handle and
            ' child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
