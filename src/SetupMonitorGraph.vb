Imports System.Drawing.Drawing2D
Imports AxMBAXPLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SetupMonitorGraph
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents AxisCmBx12 As ComboBox
    Friend WithEvents AxisCmBx11 As ComboBox
    Friend WithEvents AInBtn64 As Button
    Friend WithEvents AInTxBx64 As Label
    Friend WithEvents AinCkBx64 As CheckBox
    Friend WithEvents AinCkBx63 As CheckBox
    Friend WithEvents AInBtn63 As Button
    Friend WithEvents AinCkBx62 As CheckBox
    Friend WithEvents AInBtn61 As Button
    Friend WithEvents AInBtn62 As Button
    Friend WithEvents AInTxBx61 As Label
    Friend WithEvents AinCkBx61 As CheckBox
    Friend WithEvents AInTxBx63 As Label
    Friend WithEvents AInTxBx62 As Label
    Friend WithEvents AInBtn44 As Button
    Friend WithEvents AInTxBx44 As Label
    Friend WithEvents AinCkBx44 As CheckBox
    Friend WithEvents AinCkBx43 As CheckBox
    Friend WithEvents AInBtn43 As Button
    Friend WithEvents AinCkBx42 As CheckBox
    Friend WithEvents AInBtn41 As Button
    Friend WithEvents AInBtn42 As Button
    Friend WithEvents AInTxBx41 As Label
    Friend WithEvents AinCkBx41 As CheckBox
    Friend WithEvents AInTxBx43 As Label
    Friend WithEvents AInTxBx42 As Label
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
    Friend WithEvents AInBtn14 As Button
    Friend WithEvents AInTxBx14 As Label
    Friend WithEvents AinCkBx14 As CheckBox
    Friend WithEvents AinCkBx13 As CheckBox
    ''' <summary>
    ''' The fields for row 12 and row 13 are spelled AinBtn12 and AinBtn13 with a lower-case "in",
    ''' unlike the AInBtn spelling on the other rows, so a search or a Handles clause must use these
    ''' exact names.
    ''' </summary>
    Friend WithEvents AinBtn13 As Button
    Friend WithEvents AinCkBx12 As CheckBox
    Friend WithEvents AInBtn11 As Button
    Friend WithEvents AinBtn12 As Button
    Friend WithEvents AInTxBx11 As Label
    Friend WithEvents AinCkBx11 As CheckBox
    Friend WithEvents AInTxBx13 As Label
    Friend WithEvents AInTxBx12 As Label
    ''' <summary>
    ''' Only one FontDialog is declared on the form, next to the two axis font buttons.
    ''' </summary>
    Friend WithEvents YAxisFont As Button
    Friend WithEvents XAxisFontBtn As Button
    Friend WithEvents FontDialog1 As FontDialog

    ''' <summary>
    ''' The New on this field creates the ActiveX control while the instance is being constructed,
    ''' before the constructor body and InitializeComponent run, so every SetupMonitorGraph holds
    ''' its own AxMbaxp.
    ''' </summary>
    Dim ComPort As New AxMbaxp
    ''' <summary>
    ''' At class level Dim declares a Private field, so the fields declared with Dim below are
    ''' visible only inside this class; the object fields among them start as Nothing until code
    ''' assigns them.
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
    Dim SoftAlarms As SoftAlarms
    Dim ProfileEditor As ProfileEditor
    Dim ViewData As ViewData
    Dim F4SetupEdit As F4SetupEdit
    ''' <summary>
    ''' FileName starts as an empty string, while the object fields around it start as Nothing.
    ''' </summary>
    Dim FileName As String = ""
    Dim PMSetupEdit As PMSetupEdit
    Dim DataLogSettingsTemp As DataLogSettings
    Dim Variables As Variables
    Dim PidSets As PidSets
    Dim Tolerance As Tolerance
    Dim Analog As Analog
    Dim Database As Database

    Private NoString As String = String.Empty


    Dim ReportSettingsTemp As ReportMgr
    ''' <summary>
    ''' IsLoaded is False on every newly constructed instance.
    ''' </summary>
    Dim IsLoaded As Boolean = False

    ''' <summary>
    ''' InitializeComponent builds the controls and assigns the WithEvents fields, so any code added
    ''' to this constructor that touches a control must come after that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try…Finally makes MyBase.Dispose run even if disposing the components throws, so the
        ' form's own resources are still released.
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects must not be touched, and components is Nothing when the designer added
            ' nothing to it, so both conditions are tested before the call.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
