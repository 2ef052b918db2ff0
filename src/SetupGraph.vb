Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents AInBtn24 As Button
    Friend WithEvents AInTxBx24 As Label
    Friend WithEvents AinCkBx24 As CheckBox
    Friend WithEvents AinCkBx23 As CheckBox
    Friend WithEvents AInBtn23 As Button
    Friend WithEvents AinCkBx22 As CheckBox
    Friend WithEvents AInBtn21 As Button
    Friend WithEvents AInBtn22 As Button
    Friend WithEvents AInTxBx21 As Label
    Friend WithEvents AinCkBx21 As CheckBox
    Friend WithEvents AInTxBx23 As Label
    Friend WithEvents AInTxBx22 As Label
    ''' <summary>
    ''' Both font controls are Buttons even though YAxisFont lacks the Btn suffix. Two separate
    ''' FontDialog instances exist, so each keeps its own last Font between showings.
    ''' </summary>
    Friend WithEvents XAxisFontBtn As Button
    Friend WithEvents YAxisFont As Button
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents FontDialog2 As FontDialog
    Friend WithEvents Label8 As Label
    Friend WithEvents TrendModeBtn As Button
    Friend WithEvents InfoLabel As Label
    ''' <summary>
    ''' GroupBox1 holds VarBtn1 to 16 and VarCkBx1 to 16, declared here in mixed and descending
    ''' order. Field declaration order has no effect on tab order or on-screen stacking, which come
    ''' from TabIndex and the order controls are added to their parent.
    ''' </summary>
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents VarBtn16 As Button
    Friend WithEvents VarBtn15 As Button
    Friend WithEvents VarBtn13 As Button
    Friend WithEvents VarBtn14 As Button
    Friend WithEvents VarBtn12 As Button
    Friend WithEvents VarBtn11 As Button
    Friend WithEvents VarBtn9 As Button
    Friend WithEvents VarBtn10 As Button
    Friend WithEvents VarBtn8 As Button
    Friend WithEvents VarBtn7 As Button
    Friend WithEvents VarBtn5 As Button
    Friend WithEvents VarBtn6 As Button
    Friend WithEvents VarBtn4 As Button
    Friend WithEvents VarBtn3 As Button
    Friend WithEvents VarBtn1 As Button
    Friend WithEvents VarBtn2 As Button
    Friend WithEvents VarCkBx16 As CheckBox
    Friend WithEvents VarCkBx15 As CheckBox
    Friend WithEvents VarCkBx14 As CheckBox
    Friend WithEvents VarCkBx13 As CheckBox
    Friend WithEvents VarCkBx12 As CheckBox
    Friend WithEvents VarCkBx11 As CheckBox
    Friend WithEvents VarCkBx10 As CheckBox
    Friend WithEvents VarCkBx9 As CheckBox
    Friend WithEvents VarCkBx8 As CheckBox
    Friend WithEvents VarCkBx7 As CheckBox
    Friend WithEvents VarCkBx6 As CheckBox
    Friend WithEvents VarCkBx5 As CheckBox
    Friend WithEvents VarCkBx4 As CheckBox
    Friend WithEvents VarCkBx3 As CheckBox
    Friend WithEvents VarCkBx2 As CheckBox
    Friend WithEvents VarCkBx1 As CheckBox

#Region " Declarations "
    'add any "Me." forms for access here in the class declarations
    Private ComPort As AxMBAXPLib.AxMbaxp
    ''' <summary>
    ''' These reference fields get no initial value here, so each is Nothing until assigned. Any
    ''' member access through one before that assignment throws a NullReferenceException.
    ''' </summary>
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Private SetupEdit As SetupEdit
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    ''' <summary>
    ''' Several of these fields share the name of their own type, for example Limit, Tune, Variables
    ''' and Analog. An unqualified name inside this class therefore means the field, not the type.
    ''' </summary>
    Private Limit As Limit
    Private ne As SetupGraph
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit
    ''' <summary>
    ''' FileName starts as Nothing, not as an empty string. Calling a String method on it before it
    ''' is assigned throws, while comparing it with "" using the = operator in Visual Basic does not
    ''' throw.
    ''' </summary>
    Private FileName As String
    Private PMSetupEdit As PMSetupEdit
    Private DataLogSettingsTemp As DataLogSettings
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr
    Private MenuMgrTemp As MenuMgr
    ''' <summary>
    ''' TimeChangeFlag is a Boolean field and so starts False; it stays False until some code in the
    ''' class sets it.
    ''' </summary>
    Private TimeChangeFlag As Boolean

#End Region

End Class
