Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Profile.Core
Imports Profile.Monitoring

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Variables
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents VarValueTxt9 As TextBox
    Friend WithEvents VarValueTxt10 As TextBox
    Friend WithEvents VarValueTxt11 As TextBox
    Friend WithEvents VarValueTxt12 As TextBox
    Friend WithEvents VarValueTxt13 As TextBox
    Friend WithEvents VarValueTxt14 As TextBox
    Friend WithEvents VarValueTxt15 As TextBox
    Friend WithEvents VarValueTxt16 As TextBox
    Friend WithEvents VarDigNameLbl1 As Label
    Friend WithEvents VarDigNameLbl2 As Label
    Friend WithEvents VarDigNameLbl3 As Label
    Friend WithEvents VarDigNameLbl4 As Label
    Friend WithEvents VarDigNameLbl5 As Label
    Friend WithEvents VarDigNameLbl6 As Label
    Friend WithEvents VarDigNameLbl7 As Label
    Friend WithEvents VarDigNameLbl8 As Label
    Friend WithEvents VarDigNameLbl9 As Label
    Friend WithEvents VarDigNameLbl10 As Label
    Friend WithEvents VarDigNameLbl11 As Label
    Friend WithEvents VarDigNameLbl12 As Label
    Friend WithEvents VarDigNameLbl13 As Label
    Friend WithEvents VarDigNameLbl14 As Label
    Friend WithEvents VarDigNameLbl15 As Label
    Friend WithEvents VarDigNameLbl16 As Label
    ''' <summary>
    ''' The digital switches are CheckBox controls, so each holds a checked or unchecked state and
    ''' raises CheckedChanged when that state flips.
    ''' </summary>
    Friend WithEvents VarBtn1 As CheckBox
    Friend WithEvents VarBtn2 As CheckBox
    Friend WithEvents VarBtn3 As CheckBox
    Friend WithEvents VarBtn4 As CheckBox
    Friend WithEvents VarBtn5 As CheckBox
    Friend WithEvents VarBtn6 As CheckBox
    Friend WithEvents VarBtn7 As CheckBox
    Friend WithEvents VarBtn8 As CheckBox
    Friend WithEvents VarBtn9 As CheckBox
    Friend WithEvents VarBtn10 As CheckBox
    Friend WithEvents VarBtn11 As CheckBox
    Friend WithEvents VarBtn12 As CheckBox
    Friend WithEvents VarBtn13 As CheckBox
    Friend WithEvents VarBtn14 As CheckBox
    Friend WithEvents VarBtn15 As CheckBox
    Friend WithEvents VarBtn16 As CheckBox
    ''' <summary>
    ''' Context menu items and the font dialog are fields of their own, so handlers can be wired to
    ''' each menu choice separately.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents EditMenu As ToolStripMenuItem
    Friend WithEvents FontMenu As ToolStripMenuItem
    Friend WithEvents SeparatorLine As ToolStripMenuItem
    Friend WithEvents SaveMenu As ToolStripMenuItem
    Friend WithEvents StartupMenu As ToolStripMenuItem
    Friend WithEvents FontDialog1 As FontDialog

    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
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
    Private SetupEdit As SetupEdit
    Private PMSetupEdit As PMSetupEdit
    Private DataLogSettingsTemp As DataLogSettings

    Private VariablesRef As Variables

    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr

    '! Private variables:
    ''' <summary>
    ''' Typed as the general Control rather than Label, so these fields can refer to any control on
    ''' the form, text boxes and check boxes included.
    ''' </summary>
    Private MouseLabel As System.Windows.Forms.Control
    Private SelectedLabel As System.Windows.Forms.Control

    Private _sourceTable As DataTable

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, not during finalization,
            ' and only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
