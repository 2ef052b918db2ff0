Imports Profile.Classes
Imports System.ComponentModel
Imports System.Net.Mail
Imports System.Collections.Generic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MCT4ProfileEditor
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CurrentStepLbl As System.Windows.Forms.Label
    ''' <summary>
    ''' These dialogs are used to pick the file paths for import and export.
    ''' </summary>
    Friend WithEvents OpenFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFD As System.Windows.Forms.SaveFileDialog
    Friend WithEvents HoldbackGrpBx1 As System.Windows.Forms.GroupBox
    Friend WithEvents HoldBackLimTxBx1 As System.Windows.Forms.TextBox
    Friend WithEvents HoldbackLimLbl1 As System.Windows.Forms.Label
    Friend WithEvents HoldBackLbl1 As System.Windows.Forms.Label
    Friend WithEvents HoldBackCmBx1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents RampDwellGrpBx As System.Windows.Forms.GroupBox
    Friend WithEvents DwellUnitLbl As System.Windows.Forms.Label
    Friend WithEvents DwellUnitCmBx As System.Windows.Forms.ComboBox
    Friend WithEvents RampUnitLbl As System.Windows.Forms.Label
    Friend WithEvents RampUnitCmBx As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents HoldbackGrpBx2 As System.Windows.Forms.GroupBox
    Friend WithEvents HoldBackLimTxBx2 As System.Windows.Forms.TextBox
    Friend WithEvents HoldbackLimLbl2 As System.Windows.Forms.Label
    Friend WithEvents HoldBackLbl2 As System.Windows.Forms.Label
    Friend WithEvents HoldBackCmBx2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents FinalSPGrpBx1 As System.Windows.Forms.GroupBox
    Friend WithEvents FinalSPTxBx1 As System.Windows.Forms.TextBox
    Friend WithEvents FinalSPLbl1 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents FinalSPGrpBx2 As System.Windows.Forms.GroupBox
    Friend WithEvents FinalSPTxBx2 As System.Windows.Forms.TextBox
    Friend WithEvents FinalSPLbl2 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' A generic button declared like the named ones; its role depends on the handler attached to
    ''' it.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents EventCmboBx9 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl9 As System.Windows.Forms.Label
    Friend WithEvents EventCmboBx8 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl8 As System.Windows.Forms.Label
    Friend WithEvents EventCmboBx7 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl7 As System.Windows.Forms.Label
    Friend WithEvents ControlGrpBx3 As System.Windows.Forms.GroupBox
    Friend WithEvents SP3TxBx As System.Windows.Forms.TextBox
    Friend WithEvents SP3Lbl As System.Windows.Forms.Label
    Friend WithEvents FinalSPGrpBx3 As System.Windows.Forms.GroupBox
    Friend WithEvents FinalSPTxBx3 As System.Windows.Forms.TextBox
    Friend WithEvents FinalSPLbl3 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents HoldbackGrpBx3 As System.Windows.Forms.GroupBox
    Friend WithEvents HoldBackLimTxBx3 As System.Windows.Forms.TextBox
    Friend WithEvents HoldbackLimLbl3 As System.Windows.Forms.Label
    Friend WithEvents HoldBackLbl3 As System.Windows.Forms.Label
    Friend WithEvents HoldBackCmBx3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label

    ''' <summary>
    ''' Shared form state follows. Object fields stay Nothing until they are assigned, so any use
    ''' must come after that assignment.
    ''' </summary>
    Private FormText As String
    ''' <summary>
    ''' The field initializer creates the Modbus ActiveX instance, so it already exists before
    ''' InitializeComponent runs in New. It is not declared WithEvents, which means no Handles
    ''' clause can subscribe to its events.
    ''' </summary>
    Private ComPort As AxMBAXPLib.AxMbaxp = New AxMBAXPLib.AxMbaxp
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Private SetupEdit As SetupEdit
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private SetupGraph As SetupGraph
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit
    ''' <summary>
    ''' Starts as empty text, which marks that no file has been chosen yet.
    ''' </summary>
    Private FileName As String = ""
    Private PMSetupEdit As PMSetupEdit
    ''' <summary>
    ''' Defaults to False. It is the only flag here whose name ties it to the serial link.
    ''' </summary>
    Private PauseSerialComPort As Boolean
    Private DataLogSettingsTemp As DataLogSettings
    Private TempValue As String = ""
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr

    'Temporary Profile Datatable:
    Public TempProfile As DataTable = New DataTable

    'Digital Event Input Status:
    Dim InputEvent1Status As Integer = 0   '0 = Inactive, 1 = Active
    ''' <summary>
    ''' Events 2 to 4 use the same 0/1 convention as event 1.
    ''' </summary>
    Dim InputEvent2Status As Integer = 0
    Dim InputEvent3Status As Integer = 0
    Dim InputEvent4Status As Integer = 0

    ''' <summary>
    ''' Public mode flags that all start False. Code outside the form can set them to choose how the
    ''' editor behaves, so their values should be settled before the editor depends on them.
    ''' </summary>
    Public DeleteProfileFlag As Boolean = False
    Public EditProfileFlag As Boolean = False
    Public ImportFileFlag As Boolean = False
    Public OffLineEditorFlag As Boolean = False
    Dim IsLoaded As Boolean = False                             'Program has finished loading.

    'General:
    Dim NoString As String = String.Empty
    ''' <summary>
    ''' The next four booleans also start False.
    ''' </summary>
    Dim ProfileBusy As Boolean = False
    Dim ControlVisible1 As Boolean = False
    Dim ControlVisible2 As Boolean = False
    Dim ControlVisible3 As Boolean = False
    Dim ControlVisible4 As Boolean = False
    ''' <summary>
    ''' Hour, minute and second are kept as text, each starting at "0", in the same units as the
    ''' three time boxes.
    ''' </summary>
    Dim InstantHour As String = "0"
    Dim InstantMin As String = "0"
    Dim InstantSec As String = "0"

    ''' <summary>
    ''' Nothing until a downloader is created. The paired flag starts False and records whether a
    ''' download is in progress.
    ''' </summary>
    Private _programDownloader As MCT4ProgramDownloader
    Private _isDownloading As Boolean = False

    ''' <summary>
    ''' In Visual Basic, field initializers run before the rest of the constructor body, so ComPort
    ''' and TempProfile already exist here. InitializeComponent must run before any designer control
    ''' is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class Dispose always runs, even if disposing the
        ' components container throws.
        Try
            ' When disposing is False the call comes from finalization, and managed components are
            ' left alone. The Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base class releases the window handle and child controls; this has to happen
            ' whether or not the branch above ran.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
