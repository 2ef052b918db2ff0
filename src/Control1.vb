<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Control1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even if disposing the component container
        ' throws, so the base Form still releases its own resources.
        Try
            ' The component container is disposed only on an explicit Dispose call, where
            ' disposing is True, and only if it was ever created; on the finalizer path no managed
            ' objects are touched here.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets the base Form tell an explicit dispose apart from
            ' finalization and skip managed cleanup in the second case.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The field initializer runs before the constructor body, so each Control1 instance owns its
    ''' own AxMbaxp object before InitializeComponent is called; because the field is not declared
    ''' WithEvents, no Handles clause can bind to its events.
    ''' </summary>
    Private ComPort As New AxMBAXPLib.AxMbaxp
    ''' <summary>
    ''' At class level Dim declares a private field, the same access as the Private fields around
    ''' it, and each of these object references stays Nothing until something assigns it.
    ''' </summary>
    Dim ControlMain As Profile.Utility.Main1
    Private SetupInfoTemp As SetupInfo
    Private SetupEdit As SetupEdit
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private SetupGraph As SetupGraph
    Private Tune As Profile.Utility.Tune
    Private DataLogSetup As DataLogSetup
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit
    ''' <summary>
    ''' FileName and the Temp string fields start as empty strings rather than Nothing, so string
    ''' comparisons and concatenation on them before their first assignment do not throw a null
    ''' reference.
    ''' </summary>
    Private FileName As String = ""
    Dim PMSetupEdit As Profile.Utility.PMSetupEdit
    Dim DataLogSettingsTemp As DataLogSettings
    ''' <summary>
    ''' IsLoaded starts False for every new instance of the form and changes only when code assigns
    ''' it.
    ''' </summary>
    Dim IsLoaded As Boolean = False
    Dim TempSP As String = ""
    Dim TempPowerSP As String = ""
    Dim TempControlMode As String = ""
    Dim TempValue As String = ""
    ''' <summary>
    ''' TextChanging starts False and KeyTime starts at 0 for each new instance.
    ''' </summary>
    Dim TextChanging As Boolean = False
    Dim KeyTime As Integer = 0
    Dim Variables As Variables
    Dim PidSets As PidSets
    Dim Tolerance As Profile.Utility.Tolerance
    Dim Analog As Profile.Utility.Analog
    Dim Database As Profile.Utility.Database
    Dim ReportSettingsTemp As ReportMgr
    ''' <summary>
    ''' Payload and Topic have no initializer, unlike the string fields above, so they hold Nothing
    ''' until assigned and any member access on them before that throws.
    ''' </summary>
    Dim Payload As String
    Dim Topic As String

End Class
