<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ProfileEditor
    Inherits Form
    Implements IProfileEditor

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GSDevTxBx4 As TextBox
    Friend WithEvents GSEnableLbl4 As Label
    Friend WithEvents ExcelExportBtn As Button
    Friend WithEvents PMLlb As Label
    Friend WithEvents PMProfCmBx As ComboBox
    Friend WithEvents DeleteProfileBtn As Button
    Friend WithEvents ProfileLbl As Label
    Friend WithEvents CalendarStartBtn As Button
    Friend WithEvents RefreshBtn As Button
    Friend WithEvents WELVIMEXPanel As Panel
    Friend WithEvents ProfileLstBx As ListBox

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
    Private mz As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit
    Private PMSetupEdit As PMSetupEdit

    ''' <summary>
    ''' PauseSerialComPort starts as False.
    ''' </summary>
    Private PauseSerialComPort As Boolean
    Private DataLogSettingsTemp As DataLogSettings

    ''' <summary>
    ''' Variables and PidSets use Dim, so they are Private like the fields declared with Private.
    ''' Both start as Nothing.
    ''' </summary>
    Dim Variables As Variables
    Dim PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr
End Class
