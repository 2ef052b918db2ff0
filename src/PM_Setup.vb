Imports MBAXPLib
Imports Microsoft.Data.Sqlclient
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Data.SqlTypes
Imports System.Net.Mail
Imports Microsoft.Office.Interop

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class PM_Setup
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NameTxtBx As TextBox
    Friend WithEvents WELVIMEXNamelbl As Label
    Friend WithEvents ExitButton As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents ProfileCkBx As CheckBox
    Friend WithEvents EditLbl As Label
    Friend WithEvents RuiCkBx As CheckBox
    Friend WithEvents OffsetLbl As Label
    Friend WithEvents OffsetLstBx As ListBox
    Friend WithEvents RuiNameLbl As Label
    Friend WithEvents RuiNameLstBx As ListBox
    Friend WithEvents RUIInfoLbl As Label
    Friend WithEvents InputScaleLbl As Label
    Friend WithEvents InputScaleCmBx As ComboBox
    Friend WithEvents UnitsTxBx2 As TextBox
    Friend WithEvents UnitsTxBx1 As TextBox
    Friend WithEvents Label2 As Label

    Dim ControlMainName As String '* Presently Selected Control
    '* added for com's tab
    Dim NewTab As New TabPage
    ''' <summary>
    ''' A new ActiveX wrapper is built with every form instance at construction, apart from the
    ''' designer-built controls.
    ''' </summary>
    Dim ComPort As New AxMBAXPLib.AxMbaxp
    Dim ControlMain As Profile.Utility.Main1
    Dim SetupInfoTemp As SetupInfo
    Dim Alarm1 As Alarm1
    Dim Alarm2 As Alarm2
    Dim Limit As Limit
    Dim SetupGraph As SetupGraph
    Dim Tune As Tune
    ''' <summary>
    ''' Reading My.Forms.IDataLogSetup1 returns the project's default instance of that form and
    ''' creates it on first access, so every PM_Setup refers to that one shared instance rather than
    ''' owning a copy.
    ''' </summary>
    Dim DataLogSetup As DataLogSetup = My.Forms.IDataLogSetup1
    Dim SoftAlarms As SoftAlarms
    Dim ProfileEditor As ProfileEditor
    Dim ViewData As ViewData
    Dim F4SetupEdit As F4SetupEdit
    Dim SetupEdit As SetupEdit
    Dim FileName As String = ""
    Dim PMSetupEdit As PMSetupEdit
    Dim DataLogSettingsTemp As DataLogSettings
    Dim Variables As Variables
    Dim PidSets As PidSets
    Dim Tolerance As Tolerance
    Dim Analog As Analog
    Dim Database As Database
    Dim ReportSettingsTemp As ReportMgr
    Dim MenuMgrTemp As New MenuMgr
    Dim workers As New List(Of BackgroundWorker)
    Dim myPort As Array
    ''' <summary>
    ''' VB array declarations give the upper index, so this holds 50 Integers, indexes 0 to 49, all
    ''' starting at 0.
    ''' </summary>
    Dim CommsArray(49) As Integer
    Dim NewPortNumber As Integer
    Dim SelectedRUI As Integer = 0
    '//remote flags
    Public TuneMenu As Boolean = True  '//flag = false enables remote controls
    Public Alarm14Menu As Boolean = True  '//flag = false enables remote controls
    Public Alarm58Menu As Boolean = True  '//flag = false enables remote controls

    Public IParray() As String = LocalIPs() ' gets ipv4 address w/o loopback
    ''' <summary>
    ''' Stays Nothing until assigned, so reading its Length or an element before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Public ScannedArray() As String
    Public ListBoxFlag As Boolean = False
    Public ControllerExists As Boolean = True
    Public ScanErrorFlag As Boolean = True
    Public fullPath As String = ""  '  Pulled out of report mgr

    ''' <summary>
    ''' Only InitializeComponent runs here, and every field initializer above has already executed
    ''' by this point.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form dispose still runs, and frees the window handle,
        ' even if disposing the components throws.
        Try
            ' The components container is released only when disposing is True. On the finalizer
            ' path, where disposing is False, other managed objects may already be finalized. The
            ' container can also be Nothing when the designer created nothing that needs it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
