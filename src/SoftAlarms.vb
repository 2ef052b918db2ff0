Imports AxMBAXPLib
Imports Microsoft.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SoftAlarms
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Field initializers run before the constructor body, so this ActiveX wrapper is created as
    ''' soon as the form is instantiated, before InitializeComponent builds the controls.
    ''' </summary>
    Dim ComPort As AxMbaxp = New AxMbaxp()
    ''' <summary>
    ''' These references to other forms and setup objects have no initializer, so each stays Nothing
    ''' until some code assigns it, and any use before that raises a NullReferenceException.
    ''' </summary>
    Dim ControlMain As Main1
    Dim SetupInfoTemp As SetupInfo
    Dim SetupEdit As SetupEdit
    Dim Alarm11 As Alarm1
    Dim Alarm22 As Alarm2
    Dim Limit As Limit
    Dim SetupGraph As SetupGraph
    Dim Tune As Tune
    Dim DataLogSetup As DataLogSetup
    ''' <summary>
    ''' This field is typed as this same form class, so it can hold a reference to another
    ''' SoftAlarms instance.
    ''' </summary>
    Dim nf As SoftAlarms
    Dim ProfileEditor As ProfileEditor
    Dim ViewData As ViewData
    Dim F4SetupEdit As F4SetupEdit
    ''' <summary>
    ''' FileName starts as an empty string rather than Nothing, so string calls on it work before
    ''' anything is assigned.
    ''' </summary>
    Dim FileName As String = ""
    Dim PMSetupEdit As PMSetupEdit
    Dim DataLogSettingsTemp As DataLogSettings
    Dim Variables As Variables
    Dim PidSets As PidSets
    Dim Tolerance As Tolerance
    Dim Analog As Analog
    Dim Database As Database
    Dim ReportSettingsTemp As ReportMgr

    ''' <summary>
    ''' Any code that reads or sets the control fields has to run after InitializeComponent, because
    ''' the fields are Nothing until it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base class dispose run even when disposing the component
        ' container throws an exception.
        Try
            ' When disposing is False the call comes from finalization, and the managed container
            ' is left alone. When it is True but no components were registered, the container is
            ' Nothing and is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form dispose releases the window handle and the child controls, so it has
            ' to run whichever branch was taken above.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
