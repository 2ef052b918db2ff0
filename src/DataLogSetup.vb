Imports pr = Profile.Basic.Profile
Imports System.Data.SQLite
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports ChartDirector
Imports MBAXPLib
Imports Profile.Utility.Reports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DataLogSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A class-level Dim has Private access, so these references are visible only inside this
    ''' class. Each one is Nothing until assigned.
    ''' </summary>
    Dim ControlMain As Main1
    Dim SetupInfoTemp As SetupInfo
    Dim SetupEdit As SetupEdit
    Dim Alarm11 As Alarm1
    Dim Alarm22 As Alarm2
    Dim Limit1 As Limit
    Dim SetupGraph As SetupGraph
    Dim Tune As Tune
    ''' <summary>
    ''' mp has the same type as this form. Holding a DataLogSetup reference does not make it this
    ''' instance unless code assigns Me to it.
    ''' </summary>
    Dim mp As DataLogSetup
    Dim SoftAlarms As SoftAlarms
    Dim ProfileEditor As ProfileEditor
    Dim ViewData As ViewData
    Dim F4SetupEdit As F4SetupEdit
    Dim PMSetupEdit As PMSetupEdit
    Dim DataLogSettingsTemp As DataLogSettings
    Dim Variables As Variables
    Dim PidSets As PidSets
    Dim Tolerance As Tolerance
    Dim Analog As Analog
    Dim Database As Database
    Dim ReportSettingsTemp As ReportMgr
    ''' <summary>
    ''' TimeNow is a value type, so before assignment it holds DateTime.MinValue, not Nothing.
    ''' </summary>
    Dim TimeNow As DateTime
    ''' <summary>
    ''' _dataLogConfigMgr is Nothing until assigned, so any member call on it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private _dataLogConfigMgr As DataLogConfigurationManager

End Class
