<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class PidSets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for the form's non-visual components; the designer pattern keeps it Nothing until
    ''' a component is added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#Region "Variables"

    ''' <summary>
    ''' Private instance of the AxMBAXPLib.AxMbaxp type; like the other fields in this region it is
    ''' Nothing until assigned.
    ''' </summary>
    Private ComPort As AxMBAXPLib.AxMbaxp
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Private SetupEdit As SetupEdit
    ''' <summary>
    ''' Public field typed as this same form class, so outside code can read or replace it; it
    ''' starts as Nothing.
    ''' </summary>
    Public mx As PidSets

    'Define Forms
    Private Control1 As Control1
    ''' <summary>
    ''' The field names differ from their types (Alarm11 is an Alarm1, Alarm22 is an Alarm2), while
    ''' most other form fields share their type's name.
    ''' </summary>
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
    ''' Starts as Nothing, not an empty string, until assigned.
    ''' </summary>
    Private FileName As String
    Private PMSetupEdit As PMSetupEdit
    ''' <summary>
    ''' The Temp suffix on this field, SetupInfoTemp and ReportSettingsTemp marks separate holders
    ''' from any other instances of these types. ReportSettingsTemp is typed ReportMgr, not a
    ''' settings type.
    ''' </summary>
    Private DataLogSettingsTemp As DataLogSettings
    Private Variables As Variables
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr
    Private Tolerance As Tolerance
    ''' <summary>
    ''' Defaults to False when the form is constructed.
    ''' </summary>
    Private IsLoaded As Boolean

#End Region

End Class
