<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Tune
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RangeLowBtn2 As Button
    Friend WithEvents RangeHighLbl2 As Label
    Friend WithEvents RangeHighBtn2 As Button
    Friend WithEvents HeatPBLbl3 As Label
    Friend WithEvents HeatPBBtn3 As Button
    Friend WithEvents CoolPBLbl3 As Label
    Friend WithEvents CoolPBBtn3 As Button
    Friend WithEvents IntLbl3 As Label
    Friend WithEvents IntBtn3 As Button
    Friend WithEvents DerLbl3 As Label
    ''' <summary>
    ''' The derivative button for suffixes 3 and 4 is named DirBtn, while suffixes 1 and 2 use
    ''' DerBtn. Handlers and lookups must use the DirBtn spelling here.
    ''' </summary>
    Friend WithEvents DirBtn3 As Button
    Friend WithEvents DeadBandLbl3 As Label
    Friend WithEvents DeadBandBtn3 As Button
    Friend WithEvents HeatPBLbl4 As Label
    Friend WithEvents HeatPBBtn4 As Button
    Friend WithEvents CoolPBLbl4 As Label
    Friend WithEvents CoolPBBtn4 As Button
    Friend WithEvents IntLbl4 As Label
    Friend WithEvents IntBtn4 As Button
    Friend WithEvents DerLbl4 As Label
    Friend WithEvents DirBtn4 As Button
    Friend WithEvents DeadBandLbl4 As Label
    Friend WithEvents DeadBandBtn4 As Button
    Friend WithEvents ReturnBtn As Button

    ''' <summary>
    ''' These private references have no initializer, so each starts as Nothing. Each must be
    ''' assigned before any member of it is used, or a NullReferenceException follows.
    ''' </summary>
    Private ComPort As AxMBAXPLib.AxMbaxp
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Private SetupEdit As SetupEdit
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private SetupGraph As SetupGraph
    ''' <summary>
    ''' This field has the same type as the form itself but is a separate reference. It does not
    ''' point to Me unless code assigns it that way.
    ''' </summary>
    Private nl As Tune
    Private DataLogSetup As DataLogSetup
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit
    ''' <summary>
    ''' Starting at an empty string rather than Nothing means string members and comparisons can be
    ''' used on it before the first real assignment without a null check.
    ''' </summary>
    Private FileName As String = ""
    Private PMSetupEdit As PMSetupEdit
    Private DataLogSettingsTemp As DataLogSettings
    ''' <summary>
    ''' Like FileName, this field is initialized so that it is never Nothing before code writes to
    ''' it.
    ''' </summary>
    Private TempValue As String = ""
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr

    ''' <summary>
    ''' Dim at class level declares a Private field, and it starts as False. Its value changes only
    ''' where code in the class assigns it.
    ''' </summary>
    Dim IsLoaded As Boolean = False

    ''' <summary>
    ''' InitializeComponent creates every control assigned to the WithEvents fields above. Until it
    ''' returns those fields are Nothing, so any setup that touches controls must come after the
    ''' call.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base class Dispose still runs when disposing the
        ' component container throws. This way the form's window handle and child controls are
        ' always released.
        Try
            ' disposing is False when the call comes from the finalizer, and then managed objects
            ' must not be touched. components stays Nothing when the designer added no
            ' container-owned components, hence the check.
            If disposing AndAlso components IsNot Nothing Then
                ' This releases only components held in the container, such as timers or tooltips
                ' added through the designer. Controls placed on the form are released by the base
                ' call instead.
                components.Dispose()
            End If
        Finally
            ' Form.Dispose disposes the controls in the Controls collection and destroys the
            ' window handle. It is called with the same flag so the base class follows the same
            ' managed/unmanaged split.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
