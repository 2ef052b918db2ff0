<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class D4TSetup
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NameTxBx15 As TextBox
    Friend WithEvents NameTxBx14 As TextBox
    Friend WithEvents NameTxBx13 As TextBox
    Friend WithEvents NameTxBx12 As TextBox
    Friend WithEvents NameTxBx11 As TextBox
    Friend WithEvents NameTxBx10 As TextBox
    Friend WithEvents NameTxBx9 As TextBox
    Friend WithEvents NameTxBx8 As TextBox
    Friend WithEvents NameTxBx7 As TextBox
    Friend WithEvents NameTxBx6 As TextBox
    Friend WithEvents NameTxBx5 As TextBox
    Friend WithEvents NameTxBx4 As TextBox
    Friend WithEvents NameTxBx3 As TextBox
    Friend WithEvents NameTxBx2 As TextBox
    Friend WithEvents NameTxBx1 As TextBox
    Friend WithEvents SensorCkBx24 As CheckBox
    Friend WithEvents SensorCkBx23 As CheckBox
    Friend WithEvents SensorCkBx22 As CheckBox
    Friend WithEvents SensorCkBx21 As CheckBox
    Friend WithEvents SensorCkBx20 As CheckBox
    Friend WithEvents SensorCkBx19 As CheckBox
    Friend WithEvents SensorCkBx18 As CheckBox
    Friend WithEvents SensorCkBx17 As CheckBox
    Friend WithEvents SensorCkBx16 As CheckBox
    Friend WithEvents SensorCkBx15 As CheckBox
    Friend WithEvents SensorCkBx14 As CheckBox
    Friend WithEvents SensorCkBx13 As CheckBox
    Friend WithEvents SensorCkBx12 As CheckBox
    Friend WithEvents SensorCkBx11 As CheckBox
    Friend WithEvents SensorCkBx10 As CheckBox
    Friend WithEvents SensorCkBx9 As CheckBox
    Friend WithEvents SensorCkBx8 As CheckBox
    Friend WithEvents SensorCkBx7 As CheckBox
    Friend WithEvents SensorCkBx6 As CheckBox
    Friend WithEvents SensorCkBx5 As CheckBox
    Friend WithEvents SensorCkBx4 As CheckBox
    Friend WithEvents SensorCkBx3 As CheckBox
    Friend WithEvents SensorCkBx2 As CheckBox
    Friend WithEvents Label29 As Label
    Friend WithEvents SensorCkBx1 As CheckBox
    Friend WithEvents WELVIMEXPartNumLbl As Label
    Friend WithEvents AnalogScLbl As Label
    ''' <summary>
    ''' Only one scale combo box is declared for the whole analog page, so every input row
    ''' shares this single scale selection.
    ''' </summary>
    Friend WithEvents InputScaleCmBx As ComboBox

    Private ControlMainName As String
    Private NewTab As New TabPage
    Private MonitorExists As Boolean
    ''' <summary>
    ''' This ActiveX control is created by a field initializer, so one instance exists as soon
    ''' as the form is constructed, before InitializeComponent runs.
    ''' </summary>
    Private ComPort As New AxMBAXPLib.AxMbaxp    'this si the serial comms control
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Public Control As Control1
    Private Alarm1 As Alarm1
    Private Alarm2 As Alarm2
    Private Limit As Limit
    Private SetupGraph As SetupGraph
    Private Tune As Tune
    ''' <summary>
    ''' My.Forms returns the project's default instance of this form and creates it if none
    ''' exists yet, so constructing D4TSetup also brings that form into being.
    ''' </summary>
    Private DataLogSetup As DataLogSetup = My.Forms.IDataLogSetup1
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit
    Private SetupEdit As SetupEdit
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string operations on it are valid
    ''' before any file is chosen.
    ''' </summary>
    Private FileName As String = ""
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
    ''' Starts as an empty list, so it can be iterated or counted before any background worker
    ''' is added.
    ''' </summary>
    Private workers As New List(Of System.ComponentModel.BackgroundWorker)
    Private MenuMgrTemp As New MenuMgr
    ''' <summary>
    ''' Stays Nothing until something assigns it, and reading its Length before then throws.
    ''' </summary>
    Private myPort As Array
    Public D4TConfig As String = ""
    Public TuneMenu As Boolean = True
    Public Alarm14Menu As Boolean = True
    Public Alarm58Menu As Boolean = True
    ''' <summary>
    ''' LocalIPs runs once, as a field initializer during construction and before any control
    ''' exists, so whatever it returns stays fixed for the life of the form unless IParray is
    ''' reassigned.
    ''' </summary>
    Public IParray() As String = LocalIPs()
    ''' <summary>
    ''' Nothing until a scan assigns it, so a length check before the first scan throws instead
    ''' of reporting zero entries.
    ''' </summary>
    Public ScannedArray() As String
    Public ListBoxFlag As Boolean = False
    ''' <summary>
    ''' ControllerExists and ScanErrorFlag both start True and IPfoundFlag starts False, so any
    ''' code that reads them before a scan updates them sees these starting values.
    ''' </summary>
    Public ControllerExists As Boolean = True
    Public ScanErrorFlag As Boolean = True
    Public IPfoundFlag As Boolean = False
    Public IsLoaded As Boolean = False
    Public NoString As String = String.Empty

    ''' <summary>
    ''' By the time InitializeComponent runs, the field initializers above (ComPort, NewTab, the
    ''' default DataLogSetup form, IParray and the MenuMgr) have already been evaluated.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed
            ' container is left alone, and components is Nothing if no component was ever
            ' registered in it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs on both the disposing and finalizing paths, so the base form always
            ' releases its window handle and child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
